' Stand-in for a browser engine behind Mono's System.Windows.Forms.WebBrowser (Mono loads the
' assembly mono-webkit and its class Mono.WebKit.WebBrowser when MONO_BROWSER_ENGINE=webkit).
' It draws nothing. It keeps the current page as text: DocumentText sets and reads it, a URL is
' fetched over HTTP through WebClient (so http_proxy applies), a failed request gives an error
' page, and a page whose body submits its form on load is posted and the answer loaded. After
' each page the control's DocumentCompleted is raised on its UI thread, as a browser does; a
' reload (Mono's WebBrowser asks for one whenever the control is enabled again) loads the page
' shown again, unless a page is still being fetched.
Imports System.Collections.Generic
Imports System.Collections.Specialized
Imports System.Net
Imports System.Runtime.Remoting
Imports System.Runtime.Remoting.Activation
Imports System.Runtime.Remoting.Messaging
Imports System.Runtime.Remoting.Proxies
Imports System.Runtime.Remoting.Services
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports Mono.WebBrowser
Imports Mono.WebBrowser.DOM

Namespace Mono.WebKit

    ''' <summary>
    ''' The class Mono creates. Visual Basic can't declare one event of IWebBrowser (its delegate
    ''' returns a value), so the engine is served through a proxy: creating this class gives an
    ''' Engine's transparent proxy, which casts to IWebBrowser.
    ''' </summary>
    <EngineProxy>
    Public Class WebBrowser
        Inherits ContextBoundObject
    End Class

    <AttributeUsage(AttributeTargets.Class)>
    Friend Class EngineProxyAttribute
        Inherits ProxyAttribute

        Public Overrides Function CreateInstance(ByVal serverType As Type) As MarshalByRefObject
            Return CType(New Engine(serverType).GetTransparentProxy(), MarshalByRefObject)
        End Function
    End Class

    ''' <summary>The engine: answers the IWebBrowser members Mono's WebBrowser calls.</summary>
    Friend Class Engine
        Inherits RealProxy
        Implements IRemotingTypeInfo

        Friend sPage As String = ""
        Private sPageUri As String = "about:blank"
        Private iFetching As Integer
        Private objControl As Control
        Private ReadOnly dictEvents As New Dictionary(Of String, [Delegate])

        Public Sub New(ByVal t As Type)
            MyBase.New(t)
        End Sub

        Public Function CanCastTo(ByVal fromType As Type, ByVal o As Object) As Boolean Implements IRemotingTypeInfo.CanCastTo
            Return fromType Is GetType(IWebBrowser) OrElse fromType.IsAssignableFrom(GetType(WebBrowser))
        End Function

        Public Property TypeName() As String Implements IRemotingTypeInfo.TypeName
            Get
                Return GetType(WebBrowser).FullName
            End Get
            Set(ByVal value As String)
            End Set
        End Property

        Public Overrides Function Invoke(ByVal msg As IMessage) As IMessage
            If TypeOf msg Is IConstructionCallMessage Then
                Return EnterpriseServicesHelper.CreateConstructionReturnMessage(CType(msg, IConstructionCallMessage), CType(GetTransparentProxy(), MarshalByRefObject))
            End If
            Dim m As IMethodCallMessage = CType(msg, IMethodCallMessage)
            Dim ret As Object = Nothing
            Dim sEvent As String = m.MethodName.Substring(m.MethodName.IndexOf("_"c) + 1)
            Select Case m.MethodName
                Case "Load"
                    ret = Load(CType(m.Args(0), IntPtr))
                Case "get_Initialized"
                    ret = True
                Case "get_Document"
                    ret = New Dom(GetType(IDocument), Me).GetTransparentProxy()
                Case "get_Navigation"
                    ret = New Dom(GetType(INavigation), Me).GetTransparentProxy()
                Case "Render"
                    If TypeOf m.Args(0) Is String Then Show(CStr(m.Args(0)), "about:blank")
                Case "add_" & sEvent
                    dictEvents(sEvent) = [Delegate].Combine(If(dictEvents.ContainsKey(sEvent), dictEvents(sEvent), Nothing), CType(m.Args(0), [Delegate]))
                Case "remove_" & sEvent
                    If dictEvents.ContainsKey(sEvent) Then dictEvents(sEvent) = [Delegate].Remove(dictEvents(sEvent), CType(m.Args(0), [Delegate]))
                Case Else
                    ret = EmptyValue(m)
            End Select
            Return New ReturnMessage(ret, Nothing, 0, m.LogicalCallContext, m)
        End Function

        Private Function Load(ByVal handle As IntPtr) As Boolean
            objControl = Control.FromHandle(handle)
            ' Mono's WebBrowser reads the page title only once its Document has been read after the
            ' load; reading it first thing after each load lets DocumentTitle work.
            If TypeOf objControl Is System.Windows.Forms.WebBrowser Then
                AddHandler CType(objControl, System.Windows.Forms.WebBrowser).DocumentCompleted, Sub(s, e) CType(s, System.Windows.Forms.WebBrowser).Document.ToString()
            End If
            Return True
        End Function

        Private Sub Raise(ByVal sEvent As String, ByVal e As EventArgs)
            If dictEvents.ContainsKey(sEvent) AndAlso dictEvents(sEvent) IsNot Nothing Then dictEvents(sEvent).DynamicInvoke(GetTransparentProxy(), e)
        End Sub

        ''' <summary>
        ''' Makes the text the page (Nothing: the page shown, loaded again) and tells the control it
        ''' has loaded, on its UI thread.
        ''' </summary>
        Friend Sub Show(ByVal sHtml As String, ByVal sUri As String)
            Dim show As Action = Sub()
                                     If sHtml Is Nothing Then sHtml = sPage : sUri = sPageUri
                                     sPage = sHtml
                                     sPageUri = sUri
                                     Raise("LoadStarted", New LoadStartedEventArgs(sUri, ""))
                                     Raise("LoadCommited", New LoadCommitedEventArgs(sUri))
                                     Raise("LoadFinished", New LoadFinishedEventArgs(sUri))
                                     SubmitOnLoad(sHtml, sUri)
                                 End Sub
            If objControl IsNot Nothing AndAlso objControl.IsHandleCreated Then objControl.BeginInvoke(show) Else show()
        End Sub

        ''' <summary>Fetches the URL (or posts the values to it) away from the UI thread.</summary>
        Friend Sub Fetch(ByVal sUrl As String, Optional ByVal values As NameValueCollection = Nothing)
            Threading.Interlocked.Increment(iFetching)
            Threading.ThreadPool.QueueUserWorkItem(Sub()
                                                       Dim sHtml As String
                                                       Try
                                                           Using client As New WebClient With {.Encoding = Text.Encoding.UTF8}
                                                               If values Is Nothing Then
                                                                   sHtml = client.DownloadString(sUrl)
                                                               Else
                                                                   sHtml = Text.Encoding.UTF8.GetString(client.UploadValues(sUrl, values))
                                                               End If
                                                           End Using
                                                       Catch ex As System.Exception
                                                           sHtml = "<html><head><title>Navigation failed</title></head><body>" & WebUtility.HtmlEncode(ex.Message) & "</body></html>"
                                                       End Try
                                                       Threading.Interlocked.Decrement(iFetching)
                                                       Show(sHtml, sUrl)
                                                   End Sub)
        End Sub

        ''' <summary>A page whose body's onload submits its form has the form posted, as a browser would.</summary>
        Private Sub SubmitOnLoad(ByVal sHtml As String, ByVal sUri As String)
            If Not Regex.IsMatch(sHtml, "<body[^>]*onload=""[^""]*\.submit\(\)", RegexOptions.IgnoreCase) Then Return
            Dim form As Match = Regex.Match(sHtml, "<form[^>]*action=""([^""]*)""[^>]*>(.*?)</form>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            Dim values As New NameValueCollection
            For Each m As Match In Regex.Matches(form.Groups(2).Value, "<input[^>]*name=""([^""]*)""[^>]*value=""([^""]*)""|<textarea[^>]*name=""([^""]*)""[^>]*>(.*?)</textarea>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                If m.Groups(1).Success Then values.Add(m.Groups(1).Value, WebUtility.HtmlDecode(m.Groups(2).Value)) Else values.Add(m.Groups(3).Value, WebUtility.HtmlDecode(m.Groups(4).Value))
            Next
            Fetch(New Uri(New Uri(If(sUri.StartsWith("http"), sUri, "http://localhost/")), form.Groups(1).Value).ToString(), values)
        End Sub

        ''' <summary>Loads the page shown again, as a browser's reload does; a fetch under way is left to finish.</summary>
        Friend Sub Reload()
            If iFetching = 0 Then Show(Nothing, Nothing)
        End Sub

        Friend ReadOnly Property Title() As String
            Get
                Return WebUtility.HtmlDecode(Regex.Match(sPage, "<title>(.*?)</title>", RegexOptions.IgnoreCase Or RegexOptions.Singleline).Groups(1).Value.Trim())
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The document, its root element and the navigation, served with only the members Mono's
    ''' WebBrowser calls.
    ''' </summary>
    Friend Class Dom
        Inherits RealProxy

        Private ReadOnly objEngine As Engine

        Public Sub New(ByVal t As Type, ByVal e As Engine)
            MyBase.New(t)
            objEngine = e
        End Sub

        Public Overrides Function Invoke(ByVal msg As IMessage) As IMessage
            Dim m As IMethodCallMessage = CType(msg, IMethodCallMessage)
            Dim ret As Object = Nothing
            Select Case m.MethodName
                Case "get_DocumentElement"
                    ret = New Dom(GetType(IElement), objEngine).GetTransparentProxy()
                Case "get_OuterHTML"
                    ret = objEngine.sPage
                Case "set_OuterHTML"
                    objEngine.Show(CStr(m.Args(0)), "about:blank")
                Case "get_Title"
                    ret = objEngine.Title
                Case "Go"
                    If TypeOf m.Args(0) Is String Then objEngine.Fetch(CStr(m.Args(0)))
                Case "Reload"
                    objEngine.Reload()
                Case Else
                    ret = EmptyValue(m)
            End Select
            Return New ReturnMessage(ret, Nothing, 0, m.LogicalCallContext, m)
        End Function
    End Class

    Friend Module Members
        ''' <summary>What a member nothing here serves gives: its type's empty value.</summary>
        Function EmptyValue(ByVal m As IMethodCallMessage) As Object
            Dim t As Type = CType(m.MethodBase, Reflection.MethodInfo).ReturnType
            If t.IsValueType AndAlso t IsNot GetType(Void) Then Return Activator.CreateInstance(t)
            Return Nothing
        End Function
    End Module

End Namespace
