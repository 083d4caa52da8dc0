' Stand-in for the Internet Explorer engine behind the WebBrowser control (stubs/).
' Mono.WebBrowser loads this assembly (mono-webkit) when MONO_BROWSER_ENGINE=webkit and makes
' Mono.WebKit.WebBrowser as its IWebBrowser. Navigation.Go fetches the page with WebClient, so
' http_proxy applies, and raises LoadStarted, LoadCommited and LoadFinished; Document.Body.InnerHTML
' gives the page body's HTML. A page that can't be fetched completes with an empty body, as a
' browser shows its error page. Visual Basic can't declare IWebBrowser.CreateNewWindow (its
' delegate returns a value), so New WebBrowser hands out a proxy (Engine) that answers the calls
' of IWebBrowser, its INavigation and the page's IDocument and IElement; other members do nothing.
Imports System.Net
Imports System.Reflection
Imports System.Runtime.Remoting
Imports System.Runtime.Remoting.Activation
Imports System.Runtime.Remoting.Messaging
Imports System.Runtime.Remoting.Proxies
Imports System.Runtime.Remoting.Services
Imports System.Text.RegularExpressions
Imports Mono.WebBrowser

<Engine.Activation()> _
Public Class WebBrowser
    Inherits ContextBoundObject
End Class

Friend Class Engine
    Inherits RealProxy
    Implements IRemotingTypeInfo

    <AttributeUsage(AttributeTargets.Class)> _
    Friend Class ActivationAttribute
        Inherits ProxyAttribute

        Public Overrides Function CreateInstance(ByVal serverType As Type) As MarshalByRefObject
            Return CType(New Engine(serverType).GetTransparentProxy(), MarshalByRefObject)
        End Function
    End Class

    Private ReadOnly Handlers As New Dictionary(Of String, [Delegate])
    Private CurrentUrl As String = ""
    Private BodyHtml As String = ""

    Public Sub New(ByVal serverType As Type)
        MyBase.New(serverType)
    End Sub

    Public Property TypeName As String Implements IRemotingTypeInfo.TypeName

    Public Function CanCastTo(ByVal fromType As Type, ByVal o As Object) As Boolean Implements IRemotingTypeInfo.CanCastTo
        Return fromType.Assembly Is GetType(IWebBrowser).Assembly
    End Function

    Public Overrides Function Invoke(ByVal message As IMessage) As IMessage
        If TypeOf message Is IConstructionCallMessage Then
            Return EnterpriseServicesHelper.CreateConstructionReturnMessage(CType(message, IConstructionCallMessage), CType(GetTransparentProxy(), MarshalByRefObject))
        End If
        Dim Request As IMethodCallMessage = CType(message, IMethodCallMessage)
        Dim Name As String = Request.MethodName
        Dim Result As Object = Nothing
        Select Case Name
            Case "Go"
                'Go(url) と Go(url, flags)。デザイナーの空の相対 Url は無視します。
                If TypeOf Request.Args(0) Is String AndAlso CStr(Request.Args(0)) <> "" Then Go(CStr(Request.Args(0)))
            Case "Reload"
                If CurrentUrl <> "" Then Go(CurrentUrl)
            Case "get_Navigation", "get_Document", "get_Body"
                Result = GetTransparentProxy()
            Case "get_InnerHTML"
                Result = BodyHtml
            Case "Load", "get_Initialized"
                Result = True
            Case Else
                If Name.StartsWith("add_") Then
                    Handlers(Name.Substring(4)) = [Delegate].Combine(Handler(Name.Substring(4)), CType(Request.Args(0), [Delegate]))
                ElseIf Name.StartsWith("remove_") Then
                    Handlers(Name.Substring(7)) = [Delegate].Remove(Handler(Name.Substring(7)), CType(Request.Args(0), [Delegate]))
                Else
                    Dim ReturnType As Type = CType(Request.MethodBase, MethodInfo).ReturnType
                    If ReturnType.IsValueType AndAlso ReturnType IsNot GetType(Void) Then Result = Activator.CreateInstance(ReturnType)
                End If
        End Select
        Return New ReturnMessage(Result, Nothing, 0, Nothing, Request)
    End Function

    Private Function Handler(ByVal eventName As String) As [Delegate]
        Dim Found As [Delegate] = Nothing
        Handlers.TryGetValue(eventName, Found)
        Return Found
    End Function

    Private Sub Raise(ByVal eventName As String, ByVal e As EventArgs)
        If Handler(eventName) IsNot Nothing Then Handler(eventName).DynamicInvoke(GetTransparentProxy(), e)
    End Sub

    Private Sub Go(ByVal url As String)
        CurrentUrl = url
        Raise("LoadStarted", New LoadStartedEventArgs(url, Nothing))
        Dim Html As String = ""
        Try
            Using Client As New WebClient
                Client.Encoding = System.Text.Encoding.UTF8
                Html = Client.DownloadString(url)
            End Using
        Catch ex As WebException
        End Try
        Dim Body As Match = Regex.Match(Html, "<body[^>]*>(.*)</body>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        BodyHtml = If(Body.Success, Body.Groups(1).Value, Html)
        Raise("LoadCommited", New LoadCommitedEventArgs(url))
        Raise("LoadFinished", New LoadFinishedEventArgs(url))
    End Sub

End Class
