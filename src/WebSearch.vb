' A WinForms dialog hosts a WebView2 browser so the user can open a page and then either register
' it or cancel. Register hands back the page address and title through the shared NewAddress and
' NewTitle fields. Load first binds the control to a cache folder under the temp path, restores
' the saved window size from the ini file, and then navigates to the address in the text box. Each
' completed navigation either prints the page to PdfFilePath or stores its text or HTML in WV2wp
' and sets WV2NavCompleted. Browser settings are applied again at every navigation start.
Imports Microsoft.Web.WebView2.Core
Imports System.Web
Imports System.IO
Imports System.Runtime.InteropServices.ComTypes
Imports System.Windows.Forms
Imports System.Text.RegularExpressions
Imports Microsoft.Win32

Public Class WebSearch
    Private Async Sub WebSearch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Awaited, so the control is set up with this environment before InitializeAsync and
        ' Source would set it up with the default one.
        Await pSetUserDataFolderToCacheFolder() 'WebView2の「User Data Folder」をキャッシュフォルダにする

        Me.WindowState = FormWindowState.Normal

        ' A stored width below 800 or wider than the primary screen falls back to 900; for
        ' example, 700 becomes 900. Height follows the same rule with 600 and 740.
        Me.Width = ReadIniSetting(FormSizePath, "SearchForm", "Width", 900)
        If Me.Width < 800 Or Me.Width > Screen.PrimaryScreen.Bounds.Width Then Me.Width = 900
        Me.Height = ReadIniSetting(FormSizePath, "SearchForm", "Height", 740)
        If Me.Height < 600 Or Me.Height > Screen.PrimaryScreen.Bounds.Height Then Me.Height = 740

        btnBack.Enabled = False
        btnForward.Enabled = False

        Try
            Dim address As String = txtURL.Text
            ' InitializeAsync is not awaited, so the Source assignment below runs without waiting
            ' for it.
            InitializeAsync()
            ' This flag is set back to True only by the text-capture branch of the
            ' navigation-completed handler.
            WV2NavCompleted = False
            ' New Uri throws on a relative or malformed address, and the Catch shows the message.
            WebView21.Source = New Uri(address)
        Catch ex As Exception
            System.Windows.MessageBox.Show(ex.Message)
        End Try

    End Sub

    '===== WebVew2 初期設定 ==============================================================================
    Private Async Sub InitializeAsync()
        Dim site As Uri = Nothing
        ' If the text is not an absolute URI, site stays Nothing, and the handler below then
        ' answers no prompt.
        Uri.TryCreate(txtURL.Text, UriKind.Absolute, site)
        ' The core is already created by the Load method's earlier call, so this call reuses that
        ' cache-folder environment.
        Await WebView21.EnsureCoreWebView2Async(Nothing, Nothing)

        ' Both a user name and a password are needed; they then answer the basic authentication
        ' prompts of the page's own site (host and port) only.
        If URL(0).UserName <> "" And URL(0).Password <> "" Then
            AddHandler WebView21.CoreWebView2.BasicAuthenticationRequested, Sub(sender, args)
                                                                               If site Is Nothing OrElse New Uri(args.Uri).Authority <> site.Authority Then Exit Sub
                                                                               args.Response.UserName = URL(0).UserName
                                                                               args.Response.Password = URL(0).Password
                                                                           End Sub
        End If
    End Sub

    ''' <summary>
    ''' Runs once the core exists. It registers a resource filter for every URL and context and
    ''' routes new-window requests to the handler below.
    ''' </summary>
    Private Sub WebView21_CoreWebView2InitializationCompleted(sender As Object, e As CoreWebView2InitializationCompletedEventArgs) Handles WebView21.CoreWebView2InitializationCompleted
        '新しいウインドウ開く場合
        WebView21.CoreWebView2.AddWebResourceRequestedFilter("*", CoreWebView2WebResourceContext.All)
        AddHandler WebView21.CoreWebView2.NewWindowRequested, AddressOf WebView21_NewWindowRequested
    End Sub

    ''' <summary>
    ''' Handled is set to True so no separate window opens, and the target loads in this control
    ''' instead. Its NavigationCompleted therefore drives the capture as for any other page.
    ''' </summary>
    Private Sub WebView21_NewWindowRequested(ByVal sender As Object, ByVal e As Microsoft.Web.WebView2.Core.CoreWebView2NewWindowRequestedEventArgs)
        ' 新しいウィンドウでのナビゲーションを同じウィンドウで処理
        e.Handled = True
        WebView21.CoreWebView2.Navigate(e.Uri)
    End Sub

    'ナビゲーション開始前
    Private Sub WebView21_NavigationStarting(sender As Object, e As CoreWebView2NavigationStartingEventArgs) Handles WebView21.NavigationStarting

        ' These settings are applied again at each navigation start, so a changed ScriptEnabled or
        ' CacheDisabled is picked up without rebuilding the control.
        Dim cws As CoreWebView2Settings = WebView21.CoreWebView2.Settings
        cws.AreBrowserAcceleratorKeysEnabled = True
        cws.AreDefaultContextMenusEnabled = True                                '✔デフォルトメニュー
        cws.AreDefaultScriptDialogsEnabled = False
        cws.AreDevToolsEnabled = False
        cws.AreHostObjectsAllowed = False
        cws.HiddenPdfToolbarItems = CoreWebView2PdfToolbarItems.None
        cws.IsBuiltInErrorPageEnabled = False
        cws.IsGeneralAutofillEnabled = False
        cws.IsPasswordAutosaveEnabled = False
        cws.IsPinchZoomEnabled = False
        cws.IsReputationCheckingRequired = False
        cws.IsScriptEnabled = ScriptEnabled
        cws.IsStatusBarEnabled = False
        cws.IsWebMessageEnabled = False
        cws.IsZoomControlEnabled = False                                        '=｛拡大縮小機能｝
        cws = Nothing

        'キャッシュをクリアしておく
        If CacheDisabled = True Then
            ' The call is not awaited, so the cache clearing runs alongside the navigation that is
            ' starting.
            WebView21.CoreWebView2.CallDevToolsProtocolMethodAsync("Network.clearBrowserCache", "{}")
        End If

    End Sub

    ''' <summary>
    ''' Marks an HTML element error as handled. No Handles clause ties it to an event here.
    ''' </summary>
    Private Sub Window_Error(sender As Object, e As HtmlElementErrorEventArgs)
        e.Handled = True
    End Sub

    Private Sub WebSearch_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The size is stored only in the Normal state, so a maximized or minimized size is never
        ' written back.
        If Me.WindowState = FormWindowState.Normal Then
            WriteIniSetting(FormSizePath, "SearchForm", "Width", Me.Width)
            WriteIniSetting(FormSizePath, "SearchForm", "Height", Me.Height)
        End If
    End Sub

    Private Sub btnBack_Click(sender As Object, e As EventArgs) Handles btnBack.Click
        WebView21.GoBack()
    End Sub

    Private Sub btnForward_Click(sender As Object, e As EventArgs) Handles btnForward.Click
        WebView21.GoForward()
    End Sub

    Private Sub btnRegister_Click(sender As Object, e As EventArgs) Handles btnRegister.Click
        ' The title is cut before the empty check, so a 130-character title keeps its first 100
        ' characters, and an empty title takes the full address uncut.
        NewAddress = WebView21.Source.AbsoluteUri
        NewTitle = WebView21.CoreWebView2.DocumentTitle
        If NewTitle.Length > 100 Then NewTitle = NewTitle.Substring(0, 100)
        If NewTitle = "" Then NewTitle = NewAddress
        ' The form is closed first and then disposed, so NewAddress and NewTitle are the only
        ' results that outlive it.
        Me.Close() : Dispose()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close() : Dispose()
    End Sub

    Private Sub btnGo_Click(sender As Object, e As EventArgs) Handles btnGO.Click
        Try
            ' Same parsing rule as Load: a bad address shows a message and the page stays where it
            ' is.
            WebView21.Source = New Uri(txtURL.Text)
        Catch ex As Exception
            System.Windows.MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' For a 40x40 button, the outline is drawn at (5,5) with size 30x30. The path is then widened
    ''' to (4,4) with size 32x32, so the clipping region keeps the drawn ring inside the button.
    ''' </summary>
    Private Sub roundBackButton_Paint(sender As Object, e As PaintEventArgs) Handles btnBack.Paint
        Dim path As New System.Drawing.Drawing2D.GraphicsPath()
        Dim rect As Rectangle = btnBack.ClientRectangle
        rect.Inflate(-5, -5)   ' ふちの部分を描画
        e.Graphics.DrawEllipse(Pens.Black, rect)
        rect.Inflate(1, 1)
        path.AddEllipse(rect)   ' フォームの形状を円に設定
        e.Graphics.DrawPath(Pens.Transparent, path)
        ' Set once: a new region on every paint leaks and asks for another paint.
        If btnBack.Region Is Nothing Then btnBack.Region = New Region(path)
        path.Dispose()
    End Sub

    ''' <summary>
    ''' Same shape logic as the back button, applied to the forward button.
    ''' </summary>
    Private Sub roundForwardButton_Paint(sender As Object, e As PaintEventArgs) Handles btnForward.Paint
        Dim path As New System.Drawing.Drawing2D.GraphicsPath()
        Dim rect As Rectangle = btnForward.ClientRectangle
        rect.Inflate(-5, -5)   ' ふちの部分を描画
        e.Graphics.DrawEllipse(Pens.Black, rect)
        rect.Inflate(1, 1)
        path.AddEllipse(rect)   ' フォームの形状を円に設定
        e.Graphics.DrawPath(Pens.Transparent, path)
        ' Set once: a new region on every paint leaks and asks for another paint.
        If btnForward.Region Is Nothing Then btnForward.Region = New Region(path)
        path.Dispose()
    End Sub

    Public Sub btnFind_Click(sender As Object, e As EventArgs) Handles btnFind.Click
        ' Focus must move to the browser first so that the Ctrl+F keystroke opens its find bar
        ' rather than going to the form.
        WebView21.Focus()
        SendKeys.SendWait("^f")            'f "フレーム内検索" を有効にするには "^f" は送れないと駄目
    End Sub

    'WebView2の「User Data Folder」をキャッシュフォルダにする関数の定義
    Private Async Function pSetUserDataFolderToCacheFolder() As Task
        ' A fixed folder name means every run of the dialog shares the same cache and cookies.
        Dim cacheFolder As String = Path.Combine(Path.GetTempPath(), "webview2cache")
        Dim env = Await CoreWebView2Environment.CreateAsync("", cacheFolder)
        ' This must finish before any Source assignment, because a WebView2 control binds to its
        ' environment only once.
        Await WebView21.EnsureCoreWebView2Async(env)
    End Function

    'ナビゲーション完了時の処理
    Private Async Sub WebView21_NavigationCompleted() Handles WebView21.NavigationCompleted
        ' In PDF mode, the buttons, address box, WV2wp text and WV2NavCompleted are all left
        ' untouched.
        If PdfFilePath <> "" Then GoTo PdfSave
        btnBack.Enabled = WebView21.CanGoBack
        btnForward.Enabled = WebView21.CanGoForward
        txtURL.Text = WebView21.Source.AbsoluteUri
        If TextOnScreen = True Then                                 '外国語対策
            'document.bodyの場合
            Dim TempString As String
            ' The innertext is polled until it stops growing or the wait drops to 500 ms. The
            ' waits shrink 2000, 1800 and so on down to 600, which is at most eight extra reads
            ' and 10.4 seconds of sleep.
            Dim Interval As Integer = 2000
            WV2wp = Await WebView21.ExecuteScriptAsync("document.body.innerText")
            Do
                TempString = WV2wp
                Threading.Thread.Sleep(Interval)
                WV2wp = Await WebView21.ExecuteScriptAsync("document.body.innerText")        '内容取得
                Interval = Interval - 200
            Loop Until Interval <= 500 Or WV2wp.Length <= TempString.Length
            ' ExecuteScriptAsync returns a JSON string literal, so its escaped tabs, newlines and
            ' "<" are turned back into real characters.
            WV2wp = WV2wp.Replace("\t", vbTab).Replace("\n", vbCrLf).Replace("\u003C", "<")
        Else
            Dim dataHTML As String
            WV2wp = Await WebView21.ExecuteScriptAsync("document.documentElement.outerHTML")
            dataHTML = WV2wp
            WV2wp = System.Text.RegularExpressions.Regex.Unescape(dataHTML)   'Unicodeエスケープシーケンスのアンエスケープ
        End If
        If WV2wp <> "" Then
            ' This strips the surrounding JSON quotes, so a result of "abc" including its quotes
            ' becomes abc.
            WV2wp = WV2wp.Remove(0, 1)
            WV2wp = WV2wp.Remove(WV2wp.Length - 1, 1)
        End If
        WV2NavCompleted = True
        Exit Sub

PdfSave:
        Try
            ' If printing throws, WV2wp is set to empty.
            Await WebView21.CoreWebView2.PrintToPdfAsync(PdfFilePath)
        Catch ex As Exception
            WV2wp = ""
        End Try
    End Sub

End Class
