' Each job of Form1, driven as the user does: a link followed is a navigation of Wb, a key or a click
' reaches the form's own handlers. The engine is the stand-in stubs/mono-webkit (MONO_BROWSER_ENGINE=webkit).
Public Class Form1Tests
    Implements IDisposable

    Private ReadOnly form As New Form1()
    ''' <summary>
    ''' Prefix of file: urls for the section files beside Form1's assembly; the engine reads a file:
    ''' url's page from disk, so navigations under it load real pages.
    ''' </summary>
    Private ReadOnly pravila As String = "file://localhost" & IO.Path.GetDirectoryName(GetType(Form1).Assembly.Location) & "\pravila\"

    Public Sub New()
        ' The contents page is expected as soon as the form is shown, before any navigation.
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
    End Sub

    ''' <summary>
    ''' Calls Control's protected On... method named by handler through reflection, so the form's
    ''' own handlers run as for a real key press, click or focus loss.
    ''' </summary>
    Private Sub Raise(ByVal target As Control, ByVal handler As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, {e})
    End Sub

    <Fact>
    Public Sub OpeningShowsTheContentsWithAbsoluteLinks()
        Assert.Contains("<a href='" & pravila & "1.html'>1. Общие положения</a>", form.Wb.DocumentText)
    End Sub

    <Fact>
    Public Sub FollowingALinkShowsTheSectionAndNoPicture()
        form.Wb.Navigate(pravila & "1.html")
        Assert.Contains("<h3>1. Общие положения</h3>", form.Wb.DocumentText)
        Assert.False(form.Pic.Visible)
    End Sub

    <Fact>
    Public Sub APictureLinkShowsThePictureCentredUntilClickedOrLeft()
        form.Wb.Navigate(pravila & "img/znak.png")
        Assert.True(form.Pic.Visible)
        Assert.Equal(New Drawing.Size(200, 100), form.Pic.Size)
        ' A 200x100 picture is centred: X is Width\2 - 100, Y is Height\2 - 50.
        Assert.Equal(New Drawing.Point(form.Width \ 2 - 100, form.Height \ 2 - 50), form.Pic.Location)
        Raise(form.Pic, "OnClick", EventArgs.Empty)
        Assert.False(form.Pic.Visible)

        ' At 150x90, centring gives 75-100 = -25 and 45-50 = -5, so the picture is expected at 0,0
        ' instead, with scrolling reset.
        form.Size = New Drawing.Size(150, 90)
        form.Wb.Navigate(pravila & "img/znak.png")
        Assert.Equal(New Drawing.Point(0, 0), form.Pic.Location)
        Assert.Equal(New Drawing.Point(0, 0), form.AutoScrollPosition)
        Raise(form.Pic, "OnLostFocus", EventArgs.Empty)
        Assert.False(form.Pic.Visible)
    End Sub

    <Fact>
    Public Sub LeftAndRightGoBackAndForward()
        form.Wb.Navigate(pravila & "1.html")
        form.Wb.Navigate(pravila & "2.html")
        ' Two presses each way, one more than needed, so a key with no further page that way must
        ' leave the shown page.
        For Each key As Keys In {Keys.Left, Keys.Left}
            Raise(form, "OnKeyDown", New KeyEventArgs(key))
        Next
        Assert.Contains("1. Общие положения", form.Wb.DocumentText)
        For Each key As Keys In {Keys.Right, Keys.Right}
            Raise(form, "OnKeyDown", New KeyEventArgs(key))
        Next
        Assert.Contains("2. Общие обязанности водителей", form.Wb.DocumentText)
    End Sub

    <Fact>
    Public Sub RazdelyPutsTheContentsBack()
        form.Wb.Navigate(pravila & "2.html")
        form.MenuItem1.PerformClick()
        Assert.Contains("href='" & pravila & "2.html'", form.Wb.DocumentText)
    End Sub

    <Fact>
    Public Sub VyitiClosesTheForms()
        form.MenuItem4.PerformClick()
        ' No open forms remain, this one included.
        Assert.Empty(Application.OpenForms)
    End Sub
End Class
