' Loads a local HTML page from the pravila folder beside the executable into a WebBrowser,
' rewriting its relative links to absolute file URLs so they resolve. Navigations to any path
' containing /img/ are cancelled and the file is shown instead as a Bitmap in a PictureBox
' overlay, which hides on click or loss of focus. The glav field keeps the rewritten start page so
' a menu item can restore it, and the Left and Right keys move through the browser history.
Imports System.IO
Imports System.Reflection
Imports System.ComponentModel
Public  Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Folder of the running assembly; the page path and the rewritten link targets are built from
    ''' it.
    ''' </summary>
    Dim strAppDir As String = System.IO.Path.GetDirectoryName( _
    Assembly.GetExecutingAssembly().Location)
    Dim glav As String = ""
    ''' <summary>
    ''' Current overlay image, disposed before it is replaced so only one bitmap is held.
    ''' </summary>
    Dim img As Bitmap


    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    Public Shared Sub Main()
        System.Windows.Forms.Application.Run(Form1)
    End Sub


    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim tr As TextReader = New StreamReader(strAppDir + "\pravila\index.html", System.Text.Encoding.GetEncoding("utf-8"))
        glav = tr.ReadToEnd
        tr.Close()
        tr.Dispose()
        tr = Nothing
        glav = glav.Replace("href='", "href='file://localhost" + strAppDir + "\pravila\")
        Wb.DocumentText = glav
    End Sub
 

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        ' Reuses the text rewritten at load, so the file is not read again.
        Wb.DocumentText = glav
    End Sub
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click

    End Sub
    Private Sub wb_Navigating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles Wb.Navigating
        ' Any URL whose local path contains /img/ is treated as an image and never loaded in the
        ' browser.
        If e.Url.LocalPath.IndexOf("/img/") <> -1 Then
            e.Cancel = True
            If Not img Is Nothing Then img.Dispose()
            img = New Bitmap(e.Url.LocalPath)
            Pic.Size = img.Size
            ' The picture is centred in the form, or pinned to the left or top edge when it is
            ' larger than the form. E.g. form width 800, picture 300: Left = 400 - 150 = 250.
            If Pic.Width > Me.Width Then
                Pic.Left = 0
            Else
                Pic.Left = Me.Width \ 2 - Pic.Width \ 2
            End If
            If Pic.Height > Me.Height Then
                Pic.Top = 0
            Else
                Pic.Top = Me.Height \ 2 - Pic.Height \ 2
            End If
            Pic.Image = img
            Pic.Visible = True
            ' Focus is needed so that the LostFocus handler below can hide the overlay.
            Pic.Focus()

        End If
    End Sub
    Private Sub Pic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pic.Click
        Pic.Visible = False
    End Sub
    Private Sub Pic_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pic.LostFocus
        Pic.Visible = False
    End Sub
    Private Sub Form1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Up Then
        End If
        If e.KeyCode = Keys.Down Then
        End If
        ' Back and forward are called only when the history allows them.
        If e.KeyCode = Keys.Left Then
            If Wb.CanGoBack Then
                Wb.GoBack()
            End If
        End If
        If e.KeyCode = Keys.Right Then
            If Wb.CanGoForward Then
                Wb.GoForward()
            End If
        End If
        If e.KeyCode = Keys.Enter Then
        End If
    End Sub
    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        Application.Exit()
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        MsgBox("Автор: Иван Петров" & vbCrLf & "www.rules-app.example", MsgBoxStyle.Information, "ПДД Узбекистана")
    End Sub
End Class
