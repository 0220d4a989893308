' Stand-in for Microsoft Edge WebView2 (Microsoft.Web.WebView2.WinForms.WebView2 and
' Microsoft.Web.WebView2.Core), which needs the Edge runtime and a Windows DLL. It is a plain
' browser without a renderer: it loads the address over HTTP(S) with HttpClient, answers the two
' scripts WebCheckM runs (document.documentElement.outerHTML, document.body.innerText) from the
' page it loaded, keeps the title and the back/forward history, and shows the page's text.
Imports System.ComponentModel
Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Microsoft.Web.WebView2.WinForms

    Public Class WebView2
        Inherits Control
        Implements ISupportInitialize

        Private Shared ReadOnly Http As New HttpClient()

        Private _core As Core.CoreWebView2
        Private _source As Uri
        Private html As String = ""
        Private ReadOnly history As New List(Of Uri)
        Private index As Integer = -1

        ' The download runs on the thread pool; a Forms timer started on the UI thread picks up its
        ' end there, so the events are raised on that thread without needing a window handle.
        Private pending As Task(Of HttpResponseMessage)
        Private authAsked As Boolean
        Private WithEvents Poll As New Timer With {.Interval = 50}
        Private ReadOnly Page As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill}

        Public Event CoreWebView2InitializationCompleted As EventHandler(Of Core.CoreWebView2InitializationCompletedEventArgs)
        Public Event NavigationStarting As EventHandler(Of Core.CoreWebView2NavigationStartingEventArgs)
        Public Event NavigationCompleted As EventHandler(Of Core.CoreWebView2NavigationCompletedEventArgs)

        Public Sub New()
            Controls.Add(Page)
        End Sub

        ''' <summary>
        ''' ZoomFactor and AllowExternalDrop are only stored and change nothing about the shown
        ''' text, unlike WebView2.
        ''' </summary>
        Public Property AllowExternalDrop As Boolean
        Public Property CreationProperties As Object
        Public Property ZoomFactor As Double = 1.0

        Public Property DefaultBackgroundColor As Color
            Get
                Return Page.BackColor
            End Get
            Set(value As Color)
                Page.BackColor = value
            End Set
        End Property

        Public ReadOnly Property CoreWebView2 As Core.CoreWebView2
            Get
                Return _core
            End Get
        End Property

        Public Property Source As Uri
            Get
                Return _source
            End Get
            Set(value As Uri)
                Navigate(value, True)
            End Set
        End Property

        Public ReadOnly Property CanGoBack As Boolean
            Get
                Return index > 0
            End Get
        End Property

        Public ReadOnly Property CanGoForward As Boolean
            Get
                Return index < history.Count - 1
            End Get
        End Property

        ''' <summary>
        ''' Completes at once: the core is created and CoreWebView2InitializationCompleted is raised
        ''' before this returns, and environment and controllerOptions are ignored, whereas WebView2
        ''' creates the core asynchronously and raises the event later.
        ''' </summary>
        Public Function EnsureCoreWebView2Async(Optional environment As Core.CoreWebView2Environment = Nothing, Optional controllerOptions As Object = Nothing) As Task
            If _core Is Nothing Then
                _core = New Core.CoreWebView2(Me)
                RaiseEvent CoreWebView2InitializationCompleted(Me, New Core.CoreWebView2InitializationCompletedEventArgs)
            End If
            Return Task.FromResult(True)
        End Function

        ' The result is JSON, as WebView2 gives it: a string comes back as a quoted literal.
        Public Function ExecuteScriptAsync(script As String) As Task(Of String)
            ' Only these two exact script texts are answered, from the downloaded source rather
            ' than a live DOM; any other script gives "null" and nothing runs, unlike WebView2,
            ' which evaluates any script.
            Select Case script
                Case "document.documentElement.outerHTML"
                    Dim p As Integer = html.IndexOf("<html", StringComparison.OrdinalIgnoreCase)
                    Return Task.FromResult(Json(If(p > 0, html.Substring(p), html)))
                Case "document.body.innerText"
                    Return Task.FromResult(Json(BodyText(html)))
                Case Else
                    Return Task.FromResult("null")
            End Select
        End Function

        Public Sub GoBack()
            If CanGoBack Then index -= 1 : Navigate(history(index), False)
        End Sub

        Public Sub GoForward()
            If CanGoForward Then index += 1 : Navigate(history(index), False)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Friend Sub Navigate(address As Uri, newEntry As Boolean)
            EnsureCoreWebView2Async()
            If newEntry Then
                history.RemoveRange(index + 1, history.Count - index - 1)
                history.Add(address)
                index = history.Count - 1
            End If
            _source = address
            RaiseEvent NavigationStarting(Me, New Core.CoreWebView2NavigationStartingEventArgs)
            authAsked = False
            Dim user As String() = Uri.UnescapeDataString(address.UserInfo).Split({":"c}, 2)
            Fetch(address, user(0), If(user.Length > 1, user(1), ""))
        End Sub

        Private Sub Fetch(address As Uri, user As String, pass As String)
            Dim req As New HttpRequestMessage(HttpMethod.Get, New UriBuilder(address) With {.UserName = "", .Password = ""}.Uri)
            req.Headers.UserAgent.ParseAdd("Mozilla/5.0")
            If user <> "" Then req.Headers.Authorization = New AuthenticationHeaderValue("Basic", Convert.ToBase64String(Encoding.UTF8.GetBytes(user & ":" & pass)))
            pending = Http.SendAsync(req)
            Poll.Start()
        End Sub

        Private Sub Poll_Tick(sender As Object, e As EventArgs) Handles Poll.Tick
            If pending Is Nothing OrElse Not pending.IsCompleted Then Return
            Poll.Stop()
            Dim r As HttpResponseMessage = If(pending.Status = TaskStatus.RanToCompletion, pending.Result, Nothing)
            pending = Nothing
            If IsDisposed Then Return

            If r IsNot Nothing AndAlso r.StatusCode = HttpStatusCode.Unauthorized AndAlso Not authAsked AndAlso
               r.Headers.WwwAuthenticate.Any(Function(a) a.Scheme.Equals("Basic", StringComparison.OrdinalIgnoreCase)) Then
                authAsked = True
                Dim args As New Core.CoreWebView2BasicAuthenticationRequestedEventArgs(r.RequestMessage.RequestUri.AbsoluteUri)
                _core.OnBasicAuthenticationRequested(args)
                If args.Response.UserName <> "" Then
                    Fetch(_source, args.Response.UserName, args.Response.Password)
                    Return
                End If
            End If

            If r Is Nothing Then
                html = "<html><head></head><body></body></html>"     ' a failed load leaves a blank page
            Else
                html = Decode(r)
                If r.RequestMessage.RequestUri <> New UriBuilder(_source) With {.UserName = "", .Password = ""}.Uri Then
                    _source = r.RequestMessage.RequestUri               ' redirected
                    history(index) = _source
                End If
            End If
            Dim m As Match = Regex.Match(html, "<title[^>]*>([\s\S]*?)</title>", RegexOptions.IgnoreCase)
            _core.Title = If(m.Success, Regex.Replace(WebUtility.HtmlDecode(m.Groups(1).Value), "\s+", " ").Trim(), "")
            Page.Text = BodyText(html).Replace(vbLf, vbCrLf)
            RaiseEvent NavigationCompleted(Me, New Core.CoreWebView2NavigationCompletedEventArgs)
        End Sub

        ' The charset from the Content-Type header, else from a meta tag near the start, else UTF-8.
        Private Shared Function Decode(r As HttpResponseMessage) As String
            Dim bytes As Byte() = r.Content.ReadAsByteArrayAsync().Result
            Dim cs As String = r.Content.Headers.ContentType?.CharSet
            If String.IsNullOrEmpty(cs) Then
                cs = Regex.Match(Encoding.ASCII.GetString(bytes, 0, Math.Min(bytes.Length, 2048)), "charset\s*=\s*[""']?([\w-]+)", RegexOptions.IgnoreCase).Groups(1).Value
            End If
            Dim enc As Encoding = Encoding.UTF8
            Try
                If cs <> "" Then enc = Encoding.GetEncoding(cs.Trim(""""c))
            Catch ex As ArgumentException
            End Try
            Using rd As New StreamReader(New MemoryStream(bytes), enc, True)
                Return rd.ReadToEnd()
            End Using
        End Function

        ' The text a browser shows for the body: no scripts, styles or tags, blocks on their own
        ' lines, table cells separated by tabs, runs of white space as one blank.
        Private Shared Function BodyText(page As String) As String
            Dim m As Match = Regex.Match(page, "<body[^>]*>([\s\S]*?)(</body>|$)", RegexOptions.IgnoreCase)
            Dim s As String = If(m.Success, m.Groups(1).Value, Regex.Replace(page, "<head[\s\S]*?</head>", "", RegexOptions.IgnoreCase))
            s = Regex.Replace(s, "<!--[\s\S]*?-->|<(script|style|noscript|template)\b[\s\S]*?</\1\s*>", "", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "\s+", " ")
            s = Regex.Replace(s, "<br\b[^>]*>|</?(p|div|h[1-6]|li|ul|ol|dl|dt|dd|tr|table|pre|blockquote|section|article|header|footer|nav|aside|main|form|hr)\b[^>]*>", vbLf, RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "</t[dh]\s*>", vbTab, RegexOptions.IgnoreCase)
            s = WebUtility.HtmlDecode(Regex.Replace(s, "<[^>]*>", ""))
            Dim lines = s.Split(ChrW(10)).Select(Function(l) l.Trim(" "c, ChrW(9)))
            Return Regex.Replace(String.Join(vbLf, lines), "\n{2,}", vbLf).Trim(ChrW(10))
        End Function

        ' A JSON string literal as Chromium writes it ("<" and line separators escaped too).
        Private Shared Function Json(s As String) As String
            Dim sb As New StringBuilder("""")
            For Each c As Char In s
                Select Case c
                    Case """"c : sb.Append("\""")
                    Case "\"c : sb.Append("\\")
                    Case ChrW(8) : sb.Append("\b")
                    Case ChrW(12) : sb.Append("\f")
                    Case ChrW(10) : sb.Append("\n")
                    Case ChrW(13) : sb.Append("\r")
                    Case ChrW(9) : sb.Append("\t")
                    Case "<"c, ChrW(&H2028), ChrW(&H2029) : sb.Append("\u" & AscW(c).ToString("X4"))
                    Case Else
                        If AscW(c) < 32 Then sb.Append("\u" & AscW(c).ToString("X4")) Else sb.Append(c)
                End Select
            Next
            Return sb.Append("""").ToString()
        End Function

    End Class

End Namespace

Namespace Microsoft.Web.WebView2.Core

    Public Class CoreWebView2Environment
        ' There is no browser to start and nothing to keep in a user data folder.
        Public Shared Function CreateAsync(Optional browserExecutableFolder As String = Nothing, Optional userDataFolder As String = Nothing, Optional options As Object = Nothing) As Task(Of CoreWebView2Environment)
            Return Task.FromResult(New CoreWebView2Environment)
        End Function
    End Class

    Public Class CoreWebView2
        Private ReadOnly view As WinForms.WebView2

        ''' <summary>
        ''' Never raised here, since no page script or link can open a window; WebView2 raises it
        ''' when content asks for a new window.
        ''' </summary>
        Public Event NewWindowRequested As EventHandler(Of CoreWebView2NewWindowRequestedEventArgs)
        Public Event BasicAuthenticationRequested As EventHandler(Of CoreWebView2BasicAuthenticationRequestedEventArgs)

        Friend Sub New(owner As WinForms.WebView2)
            view = owner
        End Sub

        Public ReadOnly Property Settings As New CoreWebView2Settings
        Friend Title As String = ""

        Public ReadOnly Property DocumentTitle As String
            Get
                Return Title
            End Get
        End Property

        Public Sub Navigate(uri As String)
            view.Navigate(New Uri(uri), True)
        End Sub

        ' Nothing is intercepted: every resource is loaded as the server sends it.
        Public Sub AddWebResourceRequestedFilter(uri As String, ResourceContext As CoreWebView2WebResourceContext)
        End Sub

        ' Nothing is cached, so "Network.clearBrowserCache" has nothing to clear; "{}" is its answer.
        Public Function CallDevToolsProtocolMethodAsync(methodName As String, parametersAsJson As String) As Task(Of String)
            Return Task.FromResult("{}")
        End Function

        ' There is no renderer to print from.
        Public Function PrintToPdfAsync(ResultFilePath As String, Optional printSettings As Object = Nothing) As Task(Of Boolean)
            Return Task.FromResult(False)
        End Function

        Friend Sub OnBasicAuthenticationRequested(e As CoreWebView2BasicAuthenticationRequestedEventArgs)
            RaiseEvent BasicAuthenticationRequested(Me, e)
        End Sub
    End Class

    ''' <summary>
    ''' These settings are only stored and have no effect, and scripts never run whatever
    ''' IsScriptEnabled says, unlike WebView2, where each setting changes the browser's behaviour.
    ''' </summary>
    Public Class CoreWebView2Settings
        Public Property AreBrowserAcceleratorKeysEnabled As Boolean
        Public Property AreDefaultContextMenusEnabled As Boolean
        Public Property AreDefaultScriptDialogsEnabled As Boolean
        Public Property AreDevToolsEnabled As Boolean
        Public Property AreHostObjectsAllowed As Boolean
        Public Property HiddenPdfToolbarItems As CoreWebView2PdfToolbarItems
        Public Property IsBuiltInErrorPageEnabled As Boolean
        Public Property IsGeneralAutofillEnabled As Boolean
        Public Property IsPasswordAutosaveEnabled As Boolean
        Public Property IsPinchZoomEnabled As Boolean
        Public Property IsReputationCheckingRequired As Boolean
        Public Property IsScriptEnabled As Boolean
        Public Property IsStatusBarEnabled As Boolean
        Public Property IsWebMessageEnabled As Boolean
        Public Property IsZoomControlEnabled As Boolean
    End Class

    Public Enum CoreWebView2WebResourceContext
        All = 0
    End Enum

    Public Enum CoreWebView2PdfToolbarItems
        None = 0
    End Enum

    Public Class CoreWebView2InitializationCompletedEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>
    ''' Carries no Uri or Cancel, so a NavigationStarting handler can neither see the target nor
    ''' stop the load, unlike WebView2's args.
    ''' </summary>
    Public Class CoreWebView2NavigationStartingEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>
    ''' Carries no IsSuccess or WebErrorStatus, and a failed load still raises NavigationCompleted
    ''' with a blank page, so handlers cannot tell it from success, unlike WebView2.
    ''' </summary>
    Public Class CoreWebView2NavigationCompletedEventArgs
        Inherits EventArgs
    End Class

    Public Class CoreWebView2NewWindowRequestedEventArgs
        Inherits EventArgs
        Public ReadOnly Property Uri As String
        Public Property Handled As Boolean
    End Class

    ''' <summary>
    ''' Offers only Uri and Response, without Cancel or a deferral, and is raised at most once per
    ''' navigation for a Basic challenge; unlike WebView2, leaving UserName empty just ends the load
    ''' with the 401 response as the page.
    ''' </summary>
    Public Class CoreWebView2BasicAuthenticationRequestedEventArgs
        Inherits EventArgs
        Public ReadOnly Property Uri As String

        Friend Sub New(uri As String)
            Me.Uri = uri
        End Sub

        Public ReadOnly Property Response As New CoreWebView2BasicAuthenticationResponse
    End Class

    Public Class CoreWebView2BasicAuthenticationResponse
        Public Property UserName As String = ""
        Public Property Password As String = ""
    End Class

End Namespace
