' Stand-in for the WebKit engine that Mono's WinForms WebBrowser loads when MONO_BROWSER_ENGINE=webkit and MONO_PATH
' names this folder. It renders nothing and runs no script: it fetches pages over HTTP (cookies, redirects, form posts,
' meta refresh), keeps each page's tags with their attributes and text, and answers through transparent proxies only
' the members that Mono's WinForms calls. MONO_WEBKIT_MAP=https://site=http://127.0.0.1:PORT fetches that site from
' the local address while each page is reported under the site's own address.
Namespace Mono.WebKit

    ''' <summary>The class that Mono creates; its attribute hands out the engine's proxy instead.</summary>
    <Engine> Public Class WebBrowser
        Inherits ContextBoundObject
    End Class

    <AttributeUsage(AttributeTargets.Class)> Public Class EngineAttribute
        Inherits ProxyAttribute

        Public Overrides Function CreateInstance(T As Type) As MarshalByRefObject
            Dim E As New Engine
            E.Proxy = New Stand(GetType(IWebBrowser), E, T)
            Return E.Proxy.GetTransparentProxy()
        End Function
    End Class

    ''' <summary>Answers the calls to an interface with the public members of the same name on Target; a call that
    ''' Target lacks returns the empty value. Added event handlers are kept for Raise.</summary>
    Public Class Stand
        Inherits RealProxy
        Implements IRemotingTypeInfo

        Private Face As Type, Target As Object, Handlers As New Dictionary(Of String, [Delegate])

        Sub New(Face As Type, Target As Object, Optional Shape As Type = Nothing)
            MyBase.New(If(Shape, Face))
            Me.Face = Face
            Me.Target = Target
        End Sub

        Public Property TypeName As String Implements IRemotingTypeInfo.TypeName

        Public Function CanCastTo(T As Type, O As Object) As Boolean Implements IRemotingTypeInfo.CanCastTo
            Return T.IsAssignableFrom(Face)
        End Function

        Public Overrides Function Invoke(Msg As IMessage) As IMessage
            Dim C As IMethodCallMessage = Msg, R As Object = Nothing
            If TypeOf Msg Is IConstructionCallMessage Then Return EnterpriseServicesHelper.CreateConstructionReturnMessage(Msg, GetTransparentProxy())
            Try
                If C.MethodName.StartsWith("add_") Then
                    Dim D As [Delegate] = Nothing
                    Handlers.TryGetValue(C.MethodName.Substring(4), D)
                    Handlers(C.MethodName.Substring(4)) = [Delegate].Combine(D, C.Args(0))
                Else
                    Dim M As MethodInfo = C.MethodBase, T As MethodInfo = Target.GetType().GetMethod(C.MethodName, M.GetParameters().Select(Function(P) P.ParameterType).ToArray())
                    If T IsNot Nothing Then
                        R = T.Invoke(Target, C.Args)
                    ElseIf M.ReturnType.IsValueType AndAlso M.ReturnType IsNot GetType(Void) Then
                        R = Activator.CreateInstance(M.ReturnType)
                    End If
                End If
            Catch ex As TargetInvocationException
                Return New ReturnMessage(ex.InnerException, C)
            End Try
            Return New ReturnMessage(R, Nothing, 0, C.LogicalCallContext, C)
        End Function

        Public Sub Raise(Name As String, E As EventArgs)
            Dim D As [Delegate] = Nothing
            If Handlers.TryGetValue(Name, D) Then D.DynamicInvoke(GetTransparentProxy(), E)
        End Sub
    End Class

    ''' <summary>The browser: the page on show, the cookie jar, and the timer of the page's meta refresh.</summary>
    Public Class Engine
        Public Proxy As Stand, Page As Page
        Private Jar As New CookieContainer
        Private WithEvents Refresher As New System.Windows.Forms.Timer
        Private Map() As String = (Environment.GetEnvironmentVariable("MONO_WEBKIT_MAP") & "=").Split("="c)

        Public Function Load(Handle As IntPtr, Width As Integer, Height As Integer) As Boolean
            Return True
        End Function

        Public ReadOnly Property Document As Object
            Get
                Return If(Page Is Nothing, Nothing, New Stand(GetType(IDocument), Page).GetTransparentProxy())
            End Get
        End Property

        Public ReadOnly Property Navigation As Object
            Get
                Return New Stand(GetType(INavigation), Me).GetTransparentProxy()
            End Get
        End Property

        Public Sub Go(Url As String)
            Open(Url, Nothing)
        End Sub

        Public Sub Reload(Opt As ReloadOption)
            If Page IsNot Nothing Then Open(Page.Url, Nothing)
        End Sub

        Private Sub Refresher_Tick(sender As Object, e As EventArgs) Handles Refresher.Tick
            Reload(ReloadOption.None)
        End Sub

        ''' <summary>Fetches a page (a form post when Body is given) and shows it under its own address.</summary>
        Public Sub Open(Url As String, Body As String)
            Refresher.Stop()
            Proxy.Raise("LoadStarted", New LoadStartedEventArgs(Url, ""))
            Dim Html As String = "", Address As String = Url
            Try
                Dim Q As HttpWebRequest = WebRequest.Create(Swap(Url, Map(0), Map(1)))
                Q.CookieContainer = Jar
                If Body IsNot Nothing Then
                    Q.Method = "POST"
                    Q.ContentType = "application/x-www-form-urlencoded"
                    Using W As New StreamWriter(Q.GetRequestStream())
                        W.Write(Body)
                    End Using
                End If
                Using R As WebResponse = Q.GetResponse(), S As New StreamReader(R.GetResponseStream())
                    Address = Swap(R.ResponseUri.ToString(), Map(1), Map(0))
                    Html = S.ReadToEnd()
                End Using
            Catch ex As System.Exception
                Console.Error.WriteLine("mono-webkit: " & Url & ": " & ex.Message)
            End Try
            Page = New Page(Me, Address, Html)
            Proxy.Raise("LoadFinished", New LoadFinishedEventArgs(Address))
            If Page.Refresh > 0 Then
                Refresher.Interval = Page.Refresh * 1000
                Refresher.Start()
            End If
        End Sub

        Private Shared Function Swap(Url As String, From As String, [To] As String) As String
            Return If(From <> "" AndAlso Url.StartsWith(From, StringComparison.OrdinalIgnoreCase), [To] & Url.Substring(From.Length), Url)
        End Function
    End Class

    ''' <summary>A fetched page: its address, its meta refresh and its tags.</summary>
    Public Class Page
        Public Refresh As Integer, Clicked As Element
        Private Engine As Engine, Elements As New List(Of Element)

        Sub New(Engine As Engine, Url As String, Html As String)
            Me.Engine = Engine
            Me.Url = Url
            Dim Form As Element = Nothing
            For Each M As Match In Regex.Matches(Html, "<(/?)(\w+)([^>]*)>([^<]*)")
                Dim E As New Element(Me, M.Groups(2).Value.ToLower(), M.Groups(3).Value, M.Groups(4).Value) With {.Form = Form}
                If M.Groups(1).Value = "/" Then
                    If E.Tag = "form" Then Form = Nothing
                    Continue For
                End If
                If E.Tag = "form" Then Form = E
                If E.Tag = "meta" AndAlso E.GetAttribute("http-equiv").ToLower() = "refresh" Then Refresh = Val(E.GetAttribute("content"))
                Elements.Add(E)
            Next
        End Sub

        Public ReadOnly Property Url As String

        Public Function GetElementById(Id As String) As Object
            Dim E As Element = Elements.FirstOrDefault(Function(X) X.GetAttribute("id") = Id)
            Return If(E Is Nothing, Nothing, New Stand(GetType(IElement), E).GetTransparentProxy())
        End Function

        ''' <summary>Runs the one script that Mono sends: HtmlElement.InvokeMember("click") on the element that asked for
        ''' its Owner just before.</summary>
        Public Function InvokeScript(Script As String) As String
            If Clicked IsNot Nothing AndAlso Script.Contains("click()") Then Clicked.Click()
            Return ""
        End Function

        ''' <summary>Posts the form's named fields to its action.</summary>
        Sub Submit(Form As Element)
            Dim Fields As String = String.Join("&", From E In Elements Where E.Form Is Form AndAlso E.GetAttribute("name") <> "" Select Uri.EscapeDataString(E.GetAttribute("name")) & "=" & Uri.EscapeDataString(E.GetAttribute("value")))
            Engine.Open(New Uri(New Uri(Url), Form.GetAttribute("action")).ToString(), Fields)
        End Sub
    End Class

    ''' <summary>One tag of a page: its attributes, the text that follows it, and the form that holds it.</summary>
    Public Class Element
        Public Tag As String, Form As Element
        Private Page As Page, Text As String, Attributes As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        Sub New(Page As Page, Tag As String, Attributes As String, Text As String)
            Me.Page = Page
            Me.Tag = Tag
            Me.Text = WebUtility.HtmlDecode(Text).Trim()
            For Each M As Match In Regex.Matches(Attributes, "([\w-]+)\s*=\s*""([^""]*)""")
                Me.Attributes(M.Groups(1).Value) = WebUtility.HtmlDecode(M.Groups(2).Value)
            Next
        End Sub

        Public Function GetAttribute(Name As String) As String
            Return If(Attributes.ContainsKey(Name), Attributes(Name), "")
        End Function

        Public Sub SetAttribute(Name As String, Value As String)
            Attributes(Name) = Value
        End Sub

        Public ReadOnly Property InnerText As String
            Get
                Return Text
            End Get
        End Property

        ''' <summary>Mono asks for the owner document to run a click script on it: the page keeps who asked.</summary>
        Public ReadOnly Property Owner As Object
            Get
                Page.Clicked = Me
                Return New Stand(GetType(IDocument), Page).GetTransparentProxy()
            End Get
        End Property

        Sub Click()
            If Form IsNot Nothing AndAlso GetAttribute("type").ToLower() = "submit" Then Page.Submit(Form)
        End Sub
    End Class
End Namespace
