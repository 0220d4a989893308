' Runs the startup work for the main window of a web-page update checker, then decides whether the
' program may keep running. Form1_Load detects a launch from Windows startup, attaches exception
' and session-ending handlers, and reads OS and WebView2 details from the registry. It then lays
' out the data folder under AppData, migrates the alert history, and checks trial or registration
' state. Only after that does it load settings, show the form and possibly enable Timer1.
' GetDefaultExePath turns a registry command line into an executable path, and WaitCpuIdle blocks
' until processor load settles.
Imports System.Net
Imports System.IO
Imports System.Text
Imports System.Threading
Imports Microsoft.Win32

Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblAlertHistorySize As Label
    Friend WithEvents btnClearAlertHistory As Button
    Friend WithEvents btnShowAlertHistory As Button
    Friend WithEvents chkAlertHistory As CheckBox
    Friend WithEvents cmbCharSet As ComboBox
    Friend WithEvents lblCharSet As Label
    Friend WithEvents btnSetSound As Button
    Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
    Friend WithEvents chkSaveMemory As CheckBox
    Friend WithEvents chkOpenWebPage As CheckBox
    Friend WithEvents chkSaveMht As CheckBox
    Friend WithEvents btnClearExit As Button
    Friend WithEvents btnFind As Button
    Friend WithEvents chkWaitSoundComplete As CheckBox
    Friend WithEvents chkSkipErr As CheckBox
    Friend WithEvents btnClearData As Button

    ''' <summary>
    ''' Every later step depends on the path fields set in the first half. AppDataDir, IniFilePath
    ''' and AlertHistoryFile must be assigned before GetSettings and the history migration use them.
    ''' </summary>
    Private Sub Form1_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        'Windows起動時に自動起動されたかを調べる
        If Environment.CommandLine.IndexOf("fromStartup") > 0 Then
            RunOnWinStartup = True
            ' Blocks the load on the UI thread: at least 15 seconds (a 3 s warm-up plus four 3 s
            ' gaps before the fifth low sample) and at most about 303 seconds (3 s plus 100
            ' samples times 3 s).
            WaitCpuIdle()
        Else
            If My.Computer.Keyboard.CtrlKeyDown Then
                RunOnWinStartup = True
            Else
                RunOnWinStartup = False
            End If
        End If

        ' Both handlers are attached before the registry and file work that follows.
        AddHandler Application.ThreadException, AddressOf ApplicationThreadException
        Dim objAppDomain As System.AppDomain
        'AppDomain オブジェクトの参照を取得します
        objAppDomain = System.Threading.Thread.GetDomain
        'ハンドラーを追加
        AddHandler objAppDomain.UnhandledException, AddressOf ApplicationUnhandledException

        ' OSの名前・ビルドを取得
        OsName = CStr(My.Computer.Registry.GetValue(
                                    "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows NT\CurrentVersion",
                                    "ProductName", Nothing))
        ' CurrentBuild has to be a numeric string for the Integer.Parse below. Example: build
        ' 22621 is at least 22000, so a ProductName of "Windows 10 Pro" becomes "Windows 11 Pro".
        ' Appending UBR (say 1234) then gives "22621.1234".
        OsBuild = CStr(My.Computer.Registry.GetValue(
                                    "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows NT\CurrentVersion",
                                    "CurrentBuild", Nothing))
        OsDispVer = CStr(My.Computer.Registry.GetValue(
                                    "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows NT\CurrentVersion",
                                    "DisplayVersion", Nothing))
        'ビルド22000以上はWin11
        If Integer.Parse(OsBuild) >= 22000 Then
            'Win11でもProductNameがWin10と返されるため置き換える
            OsName = OsName.Replace("10", "11")
        End If
        'ビルド番号にUBRを付加
        OsBuild = OsBuild & "." & CStr(My.Computer.Registry.GetValue(
                                    "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows NT\CurrentVersion",
                                    "UBR", Nothing))
        ' WebView2のバージョンチェック
        '参考：https://docs.microsoft.com/ja-jp/microsoft-edge/webview2/concepts/distribution
        Dim clientsKeyName As String = "SOFTWARE"
        ' An 8-byte IntPtr means a 64-bit process. The runtime's key sits in the 32-bit registry
        ' view, which such a process reaches through WOW6432Node.
        If IntPtr.Size = 8 Then clientsKeyName &= "\WOW6432Node"
        clientsKeyName &= "\Microsoft\EdgeUpdate\Clients\{F3017226-FE2A-4295-8BDF-00C3A9A7E4C5}"
        Dim clientsKey = Registry.LocalMachine.OpenSubKey(clientsKeyName)
        'WebView2がインストールされてない場合は終了
        If clientsKey Is Nothing OrElse clientsKey.GetValue("pv") Is Nothing Then
            ' The End statement below terminates the whole process whether or not the user opens
            ' the page, so no later step runs without a runtime version.
            WvVersion = "インストールされていません"
            If MyMsgBox("WebView2のランタイムをインストールしてください" & vbCrLf &
                        "Microsoftのダウンロードページを開きますか" & vbCrLf &
                        "(「エバーグリーン ブートストラップ」の「ダウンロード」" & vbCrLf &
                        "をクリックし、ダウンロードされたインストーラーを" & vbCrLf &
                        "起動してください）", MsgBoxStyle.YesNo, AppName) = MsgBoxResult.Yes Then
                Process.Start("https://developer.microsoft.com/ja-jp/microsoft-edge/webview2/")
            End If
            End
        Else
            WvVersion = clientsKey.GetValue("pv").ToString()
        End If
        ' Reached only when clientsKey was found, because the missing-key branch ends the process.
        clientsKey.Close()
        clientsKey = Nothing

        ' UserAgent の取得
        UserAgent = GetUserAgent()

        'TLS1.2への対応
        Net.ServicePointManager.SecurityProtocol = Net.ServicePointManager.SecurityProtocol Or SecurityProtocolType.Tls12

        ' アプリケーションのパス
        AppPath = Application.StartupPath & "\"
        'AppDataフォルダーへのパス
        AppDataDir = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\" & "WebCheckM" & "\"
        ' A failure to create the data folder is only shown to the user; startup goes on.
        Try
            'WebCheckMがAppData下にフォルダー作成し、データ保存する理由
            '1．Standard user にはインストールされた場所への書き込み権限がないため
            '2. ProgramFilesへの書き込みが禁止されているため
            If Not My.Computer.FileSystem.FileExists(AppDataDir) Then
                My.Computer.FileSystem.CreateDirectory(AppDataDir)
            End If
        Catch ex As Exception
            MyMsgBox(ex.ToString, MsgBoxStyle.OkOnly, "")
        End Try

        '過去のウェブページ保存先のフォルダー
        OldPageDir = AppDataDir & "OldPage" & "\"
        ' CreateDirectory also creates any missing parent folders, so this works even if the
        ' AppData folder step above failed silently.
        If Not IO.Directory.Exists(OldPageDir) Then
            My.Computer.FileSystem.CreateDirectory(OldPageDir)
        End If
        '設定値が保存されたファイルのパス
        IniFilePath = AppDataDir & "WebCheckM.ini"
        'チェックログが出力されるテキストファイルのパス
        LogFilePath = AppDataDir & "CheckLog.txt"
        'アラート履歴を保存するファイルのパス
        AlertHistoryFile = AppDataDir & "AlertHistory.rtf"
        ' Migration runs only when no RTF history exists yet and the old text file does. The text
        ' is loaded as plain text into the history window's RichTextBox and saved in RTF. If the
        ' old file cannot be deleted, the RTF now exists, so the migration is not repeated on the
        ' next start.
        If My.Computer.FileSystem.FileExists(AlertHistoryFile) = False Then
            '以前のテキスト形式のアラート履歴をRTF形式へ移行する
            Dim previousFile As String = AppDataDir & "AlertHistory.txt"
            If My.Computer.FileSystem.FileExists(previousFile) Then
                DispAlertHistory.RichTextBox1.LoadFile(previousFile, RichTextBoxStreamType.PlainText)
                DispAlertHistory.RichTextBox1.SaveFile(AlertHistoryFile)
                Try
                    My.Computer.FileSystem.DeleteFile(previousFile)
                Catch ex As Exception
                    '何もしない
                End Try
            End If
        End If

        ' The chime is read from the install folder; only writable data goes under AppData.
        ChimeFilePath = AppPath & "Chime.wav"
        'デスクトップ上に設定値をバックアップしておき、不慮のトラブルへ備える
        BackupPath = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory) & "\" & "WebCheckM.ini"

        'フォームの大きさが保存されたファイルのパス
        FormSizePath = AppDataDir & "FormSize.dat"

        'ウェブページ内の検索に使用する検索エンジン
        SearchEngine = My.Resources.Google_Site

        '標準ブラウザーのパス確認
        'ローカルフォルダーにHTMLファイルを生成し、関連付けられた実行ファイルを調べる
        ' The file is written only once and then reused; only its extension matters for finding
        ' the associated program.
        If Not My.Computer.FileSystem.FileExists(AppDataDir & "test.html") Then
            File.WriteAllText(AppDataDir & "test.html", "file to get the default web browser", Encoding.UTF8)
        End If
        'デフォルトのウェブブラウザーのパス
        DefaultWebBrowser = FindExeFile(AppDataDir & "test.html")

        'サインアウト時、電源OFF時のイベントハンドラを追加
        AddHandler SystemEvents.SessionEnding, AddressOf SystemEvents_SessionEnding

        'ウィンドウ状態を標準にする
        Me.WindowState = FormWindowState.Normal

        'フォームの大きさを復元
        Me.Width = CInt(ReadIniSetting(FormSizePath, "MainForm", "Width", "740"))
        '暴走対策
        If Me.Width < 700 Or Me.Width > Screen.PrimaryScreen.Bounds.Width _
        Then Me.Width = 740

        ' The sizes come from FormSize.dat, with 740 and 700 as the defaults. An out-of-range
        ' value is replaced: a stored height of 580, or one taller than the primary screen,
        ' becomes 700; a width of 650 becomes 740.
        Me.Height = CInt(ReadIniSetting(FormSizePath, "MainForm", "Height", "700"))
        '暴走対策
        If Me.Height < 600 Or Me.Height > Screen.PrimaryScreen.Bounds.Height _
        Then Me.Height = 700

        'btnDeleteの文字を変える
        btnDelete.Text = My.Resources.Delete

        'btnDeleteのツールチップを変える
        ToolTip1.SetToolTip(btnDelete, My.Resources.Delete_Tip)

        '登録済みユーザーの判定
        RegisteredUser = False
        ' The registry value under KeyName holds the expiry as a UTC file time. A value equal to
        ' either constant below marks the user as registered and skips all expiry handling.
        ExpireDate = DateTime.MinValue
        Const GOD1 As String = "1234567890"
        Const GOD2 As String = "130330401392764865"
        Dim fileTime As String = DirectCast(Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\Microsoft\Shell",
                                                     KeyName, ""), String)
        If fileTime = GOD1 Or fileTime = GOD2 Then
            RegisteredUser = True
        Else
            ' The local clock is used unless GetNetworkStatus returns an empty string and NTP
            ' succeeds. A result of 1900/01/01, or any exception, falls back to the local clock.
            Dim nowTime As DateTime = Now
            'インターネットに接続されていれば、NTPサーバに問い合わせて現在時刻を取得する
            If GetNetworkStatus("") = "" Then
                Try
                    nowTime = getNTPtime()
                    If nowTime.Equals(CDate("1900/01/01")) Then
                        nowTime = Now
                    End If
                Catch ex As Exception
                    nowTime = Now
                End Try
            End If
            '
            '30日間の使用制限
            '%APPDATA%\Microsoft\Systemに有効期限を記録した隠しファイル(mkhcbw.dat)を保存し、
            'フォルダーとファイルの作成日時、更新日時を変え、隠し属性を設定する
            Try
                ' The expiry is kept in two places, this hidden file and the registry value. When
                ' both exist, the earlier date wins. For example, a registry date 20 days ahead
                ' and a file date 10 days ahead give 10 days.
                Dim userDir As String = Environ("APPDATA") & "\Microsoft\System\"
                Dim mkhcbw As String = userDir & "mkhcbw.dat"
                Dim credMark As String = ""
                If File.Exists(mkhcbw) Then
                    Dim reader As StreamReader = Nothing
                    Try
                        reader = New StreamReader(mkhcbw, System.Text.Encoding.UTF8)
                        credMark = reader.ReadToEnd
                    Catch ex As Exception
                        Throw ex
                    Finally
                        If reader IsNot Nothing Then
                            reader.Close()
                        End If
                    End Try
                End If

                If fileTime <> "" Then
                    ' The registry string is converted implicitly to a Long file time, and the
                    ' file text is read back with FromBinary. If either is not a number, the outer
                    ' Catch sets the expiry to yesterday.
                    ExpireDate = DateTime.FromFileTimeUtc(fileTime)
                    If credMark <> "" Then
                        Dim dat As DateTime = DateTime.FromBinary(credMark)
                        If dat < ExpireDate Then
                            ExpireDate = dat
                        End If
                    End If
                Else
                    If credMark <> "" Then
                        ExpireDate = DateTime.FromBinary(credMark)
                    Else
                        ' On a first run, when neither record exists, the trial ends 30 days from
                        ' nowTime. The value is written with ToBinary to match the FromBinary
                        ' reads above, and the folder and file get fixed timestamps and the Hidden
                        ' attribute.
                        ExpireDate = nowTime.AddDays(30)
                        'ファイルを作成してから、作成日時と更新日時を変える
                        Dim creationDate As String = "2012/9/15 11:44"
                        If IO.Directory.Exists(userDir) = False Then
                            IO.Directory.CreateDirectory(userDir)
                            '作成日時設定
                            IO.Directory.SetCreationTime(userDir, CDate(creationDate))
                            '更新日時の設定
                            IO.Directory.SetLastWriteTime(userDir, CDate(creationDate))
                            'ディレクトリを隠しフォルダーにする
                            Dim di As DirectoryInfo = New DirectoryInfo(userDir)
                            di.Attributes = FileAttributes.Hidden
                        End If

                        '有効期限を記録
                        Dim writer As StreamWriter = Nothing
                        Try
                            writer =
                                New StreamWriter(mkhcbw,
                                               False, System.Text.Encoding.UTF8)
                            writer.Write(ExpireDate.ToBinary.ToString)
                        Catch ex As Exception
                            Throw ex
                        Finally
                            If writer IsNot Nothing Then
                                writer.Close()
                                writer.Dispose()
                            End If
                        End Try
                        If IO.File.Exists(mkhcbw) Then
                            '作成日時設定
                            IO.File.SetCreationTime(mkhcbw, CDate(creationDate))
                            '更新日時の設定
                            IO.File.SetLastWriteTime(mkhcbw, CDate(creationDate))
                            '隠し属性の付与
                            IO.File.SetAttributes(mkhcbw, FileAttributes.Hidden)
                        End If
                    End If
                End If
            Catch ex As Exception
                '期限切れ日付設定
                ExpireDate = nowTime.AddDays(-1)
            End Try
            '
            'レジストリに有効期限が記録されていない場合、記録する
            If fileTime = "" Then
                ' Written only when the registry had no value, so later starts read this same
                ' expiry back as fileTime. A write failure is rethrown out of Form1_Load.
                Try
                    Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\Microsoft\Shell", KeyName,
                                      ExpireDate.ToFileTimeUtc.ToString)
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            '残りの日数を求める
            Dim lngDiff As Int32
            ' DateDiff counts calendar-day boundaries, and adding 1 counts today. A fresh 30-day
            ' trial gives 31, an expiry today gives 1, and one from yesterday, including the error
            ' case above, gives 0. Anything above 31 or at most 0 is rejected.
            lngDiff =
                DateDiff(DateInterval.Day, nowTime, ExpireDate) + 1
            '期限切れ、または期限が不正に先へ延ばされている場合
            If lngDiff > 31 Or lngDiff <= 0 Then
                ' Clearing the state before showing the version window means the process continues
                ' only if cmdVersion_Click sets RegisteredUser to True. Otherwise End terminates
                ' it.
                ExpireDate = DateTime.MinValue
                RegisteredUser = False
                'バージョン情報画面を表示し、ユーザー登録を促す
                cmdVersion_Click(eventSender, eventArgs)
                If RegisteredUser = False Then
                    End
                End If
            End If
            '
        End If

        'タスクトレイのメニュー
        ContextMenuStrip1.Items.Clear()
        'メニューに項目を追加
        ContextMenuStrip1.Items.Add(My.Resources.Open_Setting_Window)
        ContextMenuStrip1.Items.Add(My.Resources.End_WebCheckM)

        'NotifyIconのTextの設定
        NotifyIcon1.Text = AppName

        'バルーンヒントに表示する文字列を設定
        NotifyIcon1.BalloonTipText = AppName

        'NotifyIconのアイコンを設定
        NotifyIcon1.Icon = Me.Icon

        'タブコントロール文字描画モード
        TabControl1.DrawMode = TabDrawMode.OwnerDrawFixed

        'DoubleBuffered（ダブルバッファー）プロパティを有効にする lstCheck
        EnableDoubleBuffering(lstCheck)

        ' The default templates are assigned before GetSettings runs further down.
        MsgHeaderDefault = My.Resources.Web_Pages_Updated & " - <%D>"
        MsgBodyDefault = "<%NT>\n<%A>\n<%C>"

        MailSbjDefault =
            "[WebCheckM] " & My.Resources.Web_Update_Alert & " - <%D>"
        ToolTip1.SetToolTip(btnClearExit,
            "WebCheckM関連のデータが保存されているフォルダー" & vbNewLine &
            AppDataDir & vbNewLine &
            "を削除して終了" & vbNewLine &
            "アンインストール前に行うと、不要なデータを消去可能")

        'URLデータの読み込み
        NURL = 0
        ' ReDim URL(10) gives 11 slots, indices 0 to 10. NURL is reset first so the count
        ' GetSettings builds starts from zero; NURL later decides whether Timer1 starts.
        ReDim URL(10)

        '起動時、情報の読込
        GetSettings("")

        Dim key As RegistryKey = Registry.CurrentUser
        Dim key2 As RegistryKey = key.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
        ' A missing Run value comes back as Nothing, and VB string comparison treats Nothing as
        ' equal to "", so the box stays unchecked.
        If key2.GetValue(ProductName) <> "" Then
            chkWinStartup.Checked = True
        Else
            chkWinStartup.Checked = False
        End If
        key2.Close()

        'ログファイルが大きすぎる場合に警告を表示する
        If CheckLog = True Then
            ' The limit of 512,000,000 bytes is about 488 MiB. lblTip shows only one warning, and
            ' the log warning takes priority.
            If File.Exists(LogFilePath) Then
                Dim fileInf As FileInfo = New FileInfo(LogFilePath)
                '約500MB以上
                If fileInf.Length > 512000000 Then
                    lblTip.Text = My.Resources.Log_Size
                    lblTip.Visible = True
                End If
            End If
        End If

        'アラート履歴ファイルが大きすぎる場合に警告を表示する
        If lblTip.Visible = False Then
            ' The history size is checked only when the log warning did not already claim lblTip.
            If AlertHistory = True Then
                If File.Exists(AlertHistoryFile) Then
                    Dim fileInf As FileInfo = New FileInfo(AlertHistoryFile)
                    '約500MB以上
                    If fileInf.Length > 512000000 Then
                        lblTip.Text = My.Resources.History_Size
                        lblTip.Visible = True
                    End If
                End If
            End If
        End If

        '画面に登録した検査項目を表示
        lstCheck_SelectedIndexChanged(eventSender, eventArgs)

        ' The timer stays off while the window is shown and the version check runs, so no check
        ' can fire during that time.
        Timer1.Interval = 1
        Timer1.Enabled = False

        ' The window is shown and its messages pumped so it is painted before the network version
        ' check, which may take time.
        Me.Show()
        Application.DoEvents()

        'インターネットに接続できる場合、バージョンアップを確認する
        If GetNetworkStatus("http://www.vector.co.jp/") = "" And CheckVersionUp = True Then
            CheckVersion(False)
        End If

        '起動時のチェックが指定されていた場合、開始
        If RunOnWinStartup = True And NURL > 0 Then
            ' Timer1 starts one second after the form appears, only for startup launches
            ' (including Ctrl held) that have at least one registered URL.
            Timer1.Interval = 1000
            Timer1.Enabled = True
        Else
            Timer1.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Reads the default value of a subkey of HKEY_CLASSES_ROOT as a command line and returns its
    ''' executable part. It returns "" when the key or value is missing, the value is blank, a quote
    ''' is left unclosed, or anything throws.
    ''' </summary>
    Private Function GetDefaultExePath(ByVal keyPath As String) As String
        GetDefaultExePath = ""
        Try
            'コマンドラインが記録されたキーを開く
            Dim regKey As Microsoft.Win32.RegistryKey = _
                Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(keyPath)

            'キーが存在しないときは null が返される
            If regKey IsNot Nothing Then
                Dim s As String = CStr(regKey.GetValue(String.Empty))
                If s = Nothing Then
                    Return GetDefaultExePath
                End If

                'コマンドラインの前後にある空白を削除する
                s = s.Trim()
                If s.Length = 0 Then
                    Return GetDefaultExePath
                End If

                'ダブルクォーテーションの位置を調べる
                If s.Chars(0) = """"c Then
                    'コマンドラインの最初の文字が'"'ならば、
                    '次の'"'の前までがパス
                    Dim i As Integer = s.IndexOf(""""c, 1)
                    If i = -1 Then
                        Return GetDefaultExePath
                    End If
                    ' The opening quote is at index 0 and the closing one at i, so the length i -
                    ' 1 drops both. Example: for "\"a b\" x", i is 4 and the result is "a b".
                    GetDefaultExePath = s.Substring(1, i - 1)

                Else
                    '最初の文字が'"'でない場合、空白が出てくるまでがパス
                    Dim i As Integer = s.IndexOf(" "c)
                    If i = -1 Then
                        ' An unquoted line with no space is taken whole, so "C:\app.exe" stays as
                        ' is, while "C:\app.exe %1" gives "C:\app.exe".
                        GetDefaultExePath = s
                    Else
                        GetDefaultExePath = s.Substring(0, i)
                    End If

                End If

            End If

        Catch ex As Exception

        End Try

        Return GetDefaultExePath
    End Function
    ''' <summary>
    ''' Returns once the total processor time reads under 80% on five consecutive samples taken 3
    ''' seconds apart, or after 100 samples. It returns at once if the category or counter is
    ''' absent. Any exception is swallowed, and the counter is always disposed.
    ''' </summary>
    Private Sub WaitCpuIdle()
        ' "." is the local machine in PerformanceCounter calls.
        Const computerName As String = "."
        Const categoryName As String = "Processor"
        Const counterName As String = "% Processor Time"
        Const instanceName As String = "_Total"

        Dim performanceCounter As PerformanceCounter = Nothing

        Try
            'カテゴリー 'Processor' が存在しない場合、処理を終了
            If Not PerformanceCounterCategory.Exists(categoryName, computerName) Then
                Return
            End If

            'カウンターが存在しない場合、処理を終了
            If Not PerformanceCounterCategory.CounterExists(counterName, categoryName, computerName) Then
                Return
            End If

            'ローカルパフォーマンスカウンタ生成
            performanceCounter =
                New PerformanceCounter(categoryName, counterName, instanceName, computerName)

            ' A counter's first reading is always 0, so one is taken and dropped a sampling interval
            ' before the loop.
            performanceCounter.NextValue()
            Thread.Sleep(3000)
            Dim cnt As Integer = 0
            ' Exit on cnt > 4 means the fifth consecutive low sample ends the wait. Any sample at
            ' or above 80% sets cnt back to 0.
            For i As Integer = 0 To 99
                'CPU利用率が80%未満なら
                If performanceCounter.NextValue() < 80 Then
                    '連続していなければなりません
                    cnt += 1
                    '5回連続であれば終了
                    If cnt > 4 Then
                        Exit For
                    End If
                Else
                    cnt = 0
                End If
                '3秒間隔で計測する
                Thread.Sleep(3000)
            Next

        Catch ex As Exception

        Finally
            If performanceCounter IsNot Nothing Then
                performanceCounter.Dispose()
            End If
        End Try
    End Sub

End Class
