' A stand-in for the HTML engine behind Mono's WebBrowser control, taken when MONO_BROWSER_ENGINE=webkit.
' It draws nothing: it keeps the page's text and the history of the pages followed, reads the page of a
' file: url, and raises LoadStarted for each navigation. Mono's WebBrowser calls it through the interfaces
' of Mono.WebBrowser (IWebBrowser, INavigation, IDocument, IElement); one proxy answers all of them by
' the name of the member called, and every member it does not know does nothing.
<Engine()>
Public Class WebBrowser
    Inherits ContextBoundObject
End Class

<AttributeUsage(AttributeTargets.Class)>
Public Class EngineAttribute
    Inherits ProxyAttribute

    Public Overrides Function CreateInstance(ByVal serverType As Type) As MarshalByRefObject
        Return CType(New Engine(serverType).GetTransparentProxy(), MarshalByRefObject)
    End Function
End Class

Public Class Engine
    Inherits RealProxy
    Implements IRemotingTypeInfo

    Private ReadOnly handlers As New Dictionary(Of String, [Delegate])
    Private ReadOnly history As New List(Of String)
    Private current As Integer = -1
    Private page As String = ""

    Public Sub New(ByVal serverType As Type)
        MyBase.New(serverType)
    End Sub

    Public Property TypeName As String Implements IRemotingTypeInfo.TypeName

    Public Function CanCastTo(ByVal fromType As Type, ByVal o As Object) As Boolean Implements IRemotingTypeInfo.CanCastTo
        Return True
    End Function

    Public Overrides Function Invoke(ByVal msg As IMessage) As IMessage
        Dim theCall As IMethodCallMessage = CType(msg, IMethodCallMessage)
        If TypeOf msg Is IConstructionCallMessage Then Return New Constructed()
        Dim name As String = theCall.MethodName
        Dim result As Object = Nothing
        Select Case name
            Case "Load"
                result = True
            Case "get_CanGoBack"
                result = current > 0
            Case "get_CanGoForward"
                result = current < history.Count - 1
            Case "Back"
                result = current > 0 AndAlso Show(current - 1)
            Case "Forward"
                result = current < history.Count - 1 AndAlso Show(current + 1)
            Case "get_Document", "get_DocumentElement", "get_Navigation"
                result = GetTransparentProxy()
            Case "get_OuterHTML"
                result = page
            Case "set_OuterHTML"
                page = CStr(theCall.GetArg(0))
            Case "Go"
                history.RemoveRange(current + 1, history.Count - current - 1)
                history.Add(CStr(theCall.GetArg(0)))
                Show(history.Count - 1)
            Case Else
                If name.StartsWith("add_") Then
                    Dim added As [Delegate] = Nothing
                    handlers.TryGetValue(name.Substring(4), added)
                    handlers(name.Substring(4)) = [Delegate].Combine(added, CType(theCall.GetArg(0), [Delegate]))
                End If
        End Select
        Dim returnType As Type = CType(theCall.MethodBase, MethodInfo).ReturnType
        If result Is Nothing AndAlso returnType.IsValueType AndAlso returnType IsNot GetType(Void) Then result = Activator.CreateInstance(returnType)
        Return New ReturnMessage(result, Nothing, 0, theCall.LogicalCallContext, theCall)
    End Function

    ' Makes the history's entry at index the current page, and raises LoadStarted with its url.
    Private Function Show(ByVal index As Integer) As Boolean
        current = index
        Dim url As New Uri(history(index))
        If url.IsFile Then page = File.ReadAllText(url.LocalPath)
        Dim handler As [Delegate] = Nothing
        If handlers.TryGetValue("LoadStarted", handler) Then
            handler.DynamicInvoke(GetTransparentProxy(), Activator.CreateInstance(handler.Method.GetParameters()(1).ParameterType, history(index), ""))
        End If
        Return True
    End Function
End Class

' Answers the constructor's call, which Mono hands to Invoke: a ReturnMessage made with no method has no OutArgs.
Public Class Constructed
    Inherits ReturnMessage
    Implements IConstructionReturnMessage, IMethodReturnMessage

    Public Sub New()
        MyBase.New(Nothing, Nothing, 0, Nothing, Nothing)
    End Sub

    Public Shadows ReadOnly Property OutArgs As Object() Implements IMethodReturnMessage.OutArgs
        Get
            Return New Object() {}
        End Get
    End Property
End Class
