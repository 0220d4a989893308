' Runs the form's scheduled web-page checks, plus the small UI handlers around them. Timer1_Tick
' drives the cycle. After a Windows-startup launch it waits for the network before calling
' StartCheck. From then on it calls WebPageDLStart, which starts downloads for due URLs and passes
' fetched pages to WebPageCheck, and SetTimerInterval picks the next tick from the earliest
' CheckTime. These share Wp, DLStarted and ClosestCheckTime: Wp(i) is Nothing, "s" while a
' download runs, or the fetched page. The tab handlers validate the alert settings when the
' settings tab is left.
Imports System.Net.Http
Imports Microsoft.Win32
Imports Microsoft.Web.WebView2.WinForms
Imports System.Web

Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

    '通知方法

    '取得したページ
    Private Wp() As String

    'Windows起動時起動
    Private RunOnWinStartup As Boolean
    'URL確認間隔が1分未満で起動したか
    Private ShortInterval As Boolean

    '次回のURL確認時刻
    Private ClosestCheckTime As Date
    'URL情報取得開始
    Private DLStarted As Boolean

    'WebView2のバージョン
    Private WvVersion As String

    ''' <summary>
    ''' Timer1_Tick and SetTimerInterval keep rewriting Interval, which ranges from 500 ms to 60 s.
    ''' </summary>
    Public WithEvents Timer1 As System.Windows.Forms.Timer

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TabControl1.SelectedIndexChanged

        ' Tab 0 is the check list and tab 1 holds the alert settings; "check now" is only offered
        ' on tab 0.
        Select Case TabControl1.SelectedIndex
            Case 0
                cmdCheckNow.Enabled = True
                lblAlertMethod.Text = My.Resources.Alert_Method
                lblAlertMethod.ForeColor = Color.Black
                ' Builds the alert method text from the two flags, and shows it in red when
                ' neither popup nor mail is on.
                If ByPopup And ByMail Then
                    lblAlertMethod.Text &= My.Resources.Popup & ", " & My.Resources.Mail
                ElseIf ByPopup Then
                    lblAlertMethod.Text &= My.Resources.Popup
                ElseIf ByMail Then
                    lblAlertMethod.Text &= My.Resources.Mail
                Else
                    lblAlertMethod.Text &= My.Resources.Non
                    lblAlertMethod.ForeColor = Color.Red
                End If

            Case 1
                cmdCheckNow.Enabled = False
        End Select

    End Sub

    Private Sub TabControl1_Selecting(ByVal sender As Object, ByVal e As TabControlCancelEventArgs) Handles TabControl1.Selecting

        ' Tabs cannot be switched while a check is running. e.TabPageIndex is the tab being
        ' selected, so the checks below run when the alert settings tab (1) is left.
        If CheckNow Then
            e.Cancel = True
        ElseIf e.TabPageIndex <> 1 Then
            '音声再生停止
            Try
                ' Stops any sound started from the settings tab; playback errors are ignored so
                ' they cannot block the tab switch.
                My.Computer.Audio.Stop()
                If MdPlayer IsNot Nothing Then
                    MdPlayer.Stop()
                End If
            Catch ex As Exception
            End Try
            If ByMail Then
                ' Mail needs both a server and a port. Without them, mail is switched off, the
                ' settings are marked changed, and the user stays on the settings tab.
                If txtSmtpServer.Text = "" Or cmbServerPort.Text = "" Then
                    MyMsgBox(My.Resources.Error_MailServer, vbOKOnly, AppName)
                    ByMail = False
                    chkByMail.Checked = False
                    SettingChanged = True
                    e.Cancel = True
                End If
            End If
            ' This runs after the mail check, so an invalid mail setup that left popup off too
            ' also raises the "no notification" prompt. Answering No keeps the settings tab open.
            If Not ByPopup And Not ByMail Then
                If MyMsgBox(My.Resources.No_Notification, vbYesNo, AppName) = vbNo Then
                    e.Cancel = True
                End If
            End If
        End If
    End Sub


    'ログ 表示/非表示時処理
    Private Sub lblLogSize_VisibleChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblLogSize.VisibleChanged
        ' The log buttons follow the size label, so they are usable only while a log size is
        ' shown.
        If lblLogSize.Visible Then
            btnClearLog.Enabled = True
            btnShowLog.Enabled = True
        Else
            btnClearLog.Enabled = False
            btnShowLog.Enabled = False
        End If
    End Sub

    '通知履歴 表示/非表示時処理
    Private Sub lblAlertHistorySize_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lblAlertHistorySize.VisibleChanged
        ' Same rule as the log: the history buttons are enabled only while the history size label
        ' is visible.
        If lblAlertHistorySize.Visible Then
            btnClearAlertHistory.Enabled = True
            btnShowAlertHistory.Enabled = True
        Else
            btnClearAlertHistory.Enabled = False
            btnShowAlertHistory.Enabled = False
        End If
    End Sub
    'Version表示
    Private Sub cmdVersion_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdVersion.Click

        Dim vInfo As FileVersionInfo
        ' Reads the file version of the running assembly rather than the assembly version.
        vInfo = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location)

        Dim Version As New Version
        Version.lblVersion.Text = "Ver. " & vInfo.FileVersion
        Version.lblOSVersion.Text = OsName & " (" & OsDispVer & ", " & OsBuild & ")"
        Version.lblWvVersion.Text = "WebView2 ver. " & WvVersion

        ' Places the version text 3 pixels to the right of the application name label, whatever
        ' that label's width.
        Version.lblVersion.Left = Version.lblAppName.Left + Version.lblAppName.Width + 3

        ' Registered users see no trial text. Otherwise a set ExpireDate shows the remaining days;
        ' the default Date (Nothing) means the trial is over.
        If RegisteredUser Then
            Version.lblRegistered.Visible = True
            Version.lblTrial.Visible = False
            Version.btnRegister.Visible = False
        ElseIf ExpireDate <> Nothing Then
            Version.lblRegistered.Visible = False
            ' Adds 1 to the whole-day count from DateDiff, so an expiry later today still reads 1
            ' day left.
            Version.lblTrial.Text = My.Resources.Trial_Limit & CStr(DateDiff(DateInterval.Day, Date.Now, ExpireDate) + 1)
            Version.lblTrial.Visible = True
            Version.btnRegister.Visible = True
        Else
            Version.lblRegistered.Visible = False
            Version.lblTrial.Text = My.Resources.Trial_End
            Version.lblTrial.Visible = True
            Version.btnRegister.Visible = True
        End If
        Version.ShowDialog(Me)
        ' A dialog shown with ShowDialog is not disposed on close, so it is released here.
        Version.Dispose()
    End Sub

    'タイマー時
    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Dim CheckMsg As String

        ' This branch runs after a Windows-startup launch. It hides the form to the tray and only
        ' starts checking once GetNetworkStatus reports no problem.
        If RunOnWinStartup Then
            If Me.Visible Then
                Me.Hide()
                'タスクトレイにアイコン表示
                Try
                    NotifyIcon1.Visible = True
                    NotifyIcon1.ShowBalloonTip(2000)
                Catch ex As Exception
                End Try
            End If
            'ネットワーク状態チェック
            CheckMsg = GetNetworkStatus("")
            If CheckMsg <> "" Then
                If CheckLog Then
                    WriteLog("** " & CheckMsg & Now.ToString(" (yyyy/MM/dd HH:mm:ss) ") & vbCrLf & vbCrLf)
                End If
                ' While the network is unavailable, the tick retries every 60 seconds;
                ' RunOnWinStartup stays True until StartCheck has been called.
                Timer1.Interval = 60000
                Timer1.Enabled = True
            Else
                If CheckLog Then
                    WriteLog("** Auto-started at " + Now.ToString("yyyy/MM/dd HH:mm:ss") & vbCrLf & vbCrLf)
                End If
                'URL確認開始
                StartCheck()
                RunOnWinStartup = False
            End If
        Else
            ' Scheduled checks run only while a manual check is active or the form is hidden in
            ' the tray.
            If CheckNow Or Not Me.Visible Then
                ' With an interval under one minute, every 500 ms tick runs a download pass, and
                ' the timer is stopped while the pass runs. DLStarted is reset first so that only
                ' this pass can set it.
                If ShortInterval Then
                    Timer1.Enabled = False
                    DLStarted = False
                    'URLの取得開始
                    Call WebPageDLStart()
                    If DLStarted Then
                        ' WebPageCheck is called with 0 only when WebPageDLStart found or left a
                        ' download in progress.
                        Call WebPageCheck(0)
                    End If
                    Timer1.Interval = 500
                Else
                    ' ClosestCheckTime is set by SetTimerInterval slightly before the nearest due
                    ' time; ticks earlier than that return without doing anything, and the timer
                    ' stays enabled.
                    If Now >= ClosestCheckTime Then
                        Timer1.Enabled = False
                        DLStarted = False
                        'URLの取得開始
                        Call WebPageDLStart()
                        If DLStarted Then
                            Call WebPageCheck(0)
                        End If
                        Call SetTimerInterval()
                    Else
                        Exit Sub
                    End If
                End If
                Timer1.Enabled = True
            End If
        End If

    End Sub
    ''' <summary>
    ''' Finds the earliest CheckTime among URLs that have an address and are not excluded, starting
    ''' from a date one year ahead. It then maps the remaining time to a coarse timer interval.
    ''' </summary>
    Private Sub SetTimerInterval()
        Dim i As Integer, w As Integer = 0
        Dim dt As Date = Now.AddYears(1)
        For i = 1 To NURL
            With URL(i)
                If .Adr <> "" And Not .NoCheck Then
                    If .CheckTime < dt Then
                        dt = .CheckTime
                        w = i
                    End If
                End If
            End With
        Next
        ' Example: the next check is due in 45 s, so msec is 45000 and falls in the under-60000
        ' band, giving a 30000 ms interval. ClosestCheckTime becomes the due time minus 31 s, so
        ' the next tick passes the test in Timer1_Tick.
        If w > 0 Then
            Try
                Dim ts As TimeSpan = dt - Now
                Dim msec As Long = CLng(ts.TotalMilliseconds)
                ' Overdue or near checks (under 2 s, including negative spans) poll every 500 ms;
                ' the longest interval is 60 s.
                If msec < 2000 Then
                    msec = 500
                ElseIf msec < 5000 Then
                    msec = 2000
                ElseIf msec < 10000 Then
                    msec = 5000
                ElseIf msec < 30000 Then
                    msec = 10000
                ElseIf msec < 60000 Then
                    msec = 30000
                Else
                    msec = 60000
                End If
                Timer1.Interval = CInt(msec)
                ClosestCheckTime = dt.AddMilliseconds(-msec - 1000)
            Catch ex As Exception
                ' If the calculation throws, the tick falls back to 500 ms and the next tick does
                ' a download pass.
                Timer1.Interval = 500
                ClosestCheckTime = Now
            End Try
        Else
            ' With no checkable URL, ClosestCheckTime is now, so each tick runs a pass at the
            ' current interval.
            ClosestCheckTime = Now
        End If
    End Sub
    'URL確認開始
    Private Sub WebPageDLStart()

        Dim Msg As String, i As Integer, w As Integer = 0, pauseDay As Integer

        ' With no network, nothing is started and Wp is left as it was, so the pass is simply
        ' retried on a later tick.
        Dim CheckMsg As String = GetNetworkStatus("")
        If CheckMsg <> "" Then
            Exit Sub
        End If

        If CheckNow Then
            ' For a manual check, the bar allows two steps per URL: the selected items, or every
            ' URL not excluded when nothing is selected.
            w = lstCheck.SelectedItems.Count
            If w > 0 Then
                ProgressBar1.Maximum = w * 2
            Else
                Dim n As Integer = 0
                For i = 1 To NURL
                    If Not URL(i).NoCheck Then
                        n = n + 1
                    End If
                Next
                ProgressBar1.Maximum = n * 2
            End If
            If ProgressBar1.Maximum > 0 Then
                Me.Cursor = Cursors.WaitCursor
                lblProgBar.Text = My.Resources.Resources.Checking
                lblProgBar.Visible = True
                ProgressBar1.Visible = True
                ProgressBar1.Minimum = 0
                ProgressBar1.Value = 0
                Me.Refresh()
            End If
        End If

        For i = 1 To NURL
            With URL(i)
                ' "s" marks a download still running, which keeps DLStarted set so the timer keeps
                ' polling. Any other non-Nothing value is a fetched page that WebPageCheck(i)
                ' processes.
                If Wp(i) = "s" Then
                    DLStarted = True
                Else
                    '取得済みなら
                    If Wp(i) IsNot Nothing Then
                        Call WebPageCheck(i)
                    End If
                    'アドレスあり かつ URL行は確認中ではないとき
                    If .Adr <> "" And Not .NoCheck And Wp(i) Is Nothing Then
                        If CheckNow Then
                            ' The list box is zero-based while URL and Wp start at 1, hence i - 1.
                            ' Manual checks ignore CheckTime and pause windows.
                            If w > 0 And Not lstCheck.GetSelected(i - 1) Then
                                Continue For
                            End If
                        Else
                            '時間になっていないとき 次へ
                            If Now < .CheckTime Then
                                Continue For
                            End If
                            '一時停止ならば 次へ
                            If .PauseCheck Then
                                ' Each PauseTime string is read by position. Its first character
                                ' is the day: 8 means every day, otherwise 1–7 against DayOfWeek +
                                ' 1, where Sunday is 1. Characters 2–6 hold the start time and
                                ' 8–12 the end time.
                                Dim tnow As Date = Now
                                Dim nowDay As Integer = tnow.DayOfWeek + 1
                                Dim tm As String = tnow.TimeOfDay.Hours & ":" & tnow.TimeOfDay.Minutes
                                Dim ts As TimeSpan = TimeSpan.Parse(tm)
                                pauseDay = Integer.Parse(.PauseTime1.Substring(0, 1))
                                If pauseDay = 8 Or pauseDay = nowDay Then
                                    Dim et As String = .PauseTime1.Substring(8, 5)
                                    ' Example: on Monday at 10:30, nowDay is 2 and tm is "10:30".
                                    ' A window whose day digit is 2 and whose start is 09:00
                                    ' pauses the URL if TimeCompare puts 10:30 before its end.
                                    If (ts >= TimeSpan.Parse(.PauseTime1.Substring(2, 5))) And (TimeCompare(tm, et) < 0) Then
                                        ' The first matching window of the seven marks the URL
                                        ' Paused and skips it for this pass.
                                        .Paused = True
                                        Continue For
                                    End If
                                End If
                                pauseDay = Integer.Parse(.PauseTime2.Substring(0, 1))
                                If pauseDay = 8 Or pauseDay = nowDay Then
                                    Dim et As String = .PauseTime2.Substring(8, 5)
                                    If (ts >= TimeSpan.Parse(.PauseTime2.Substring(2, 5))) And (TimeCompare(tm, et) < 0) Then
                                        .Paused = True
                                        Continue For
                                    End If
                                End If
                                pauseDay = Integer.Parse(.PauseTime3.Substring(0, 1))
                                If pauseDay = 8 Or pauseDay = nowDay Then
                                    Dim et As String = .PauseTime3.Substring(8, 5)
                                    If (ts >= TimeSpan.Parse(.PauseTime3.Substring(2, 5))) And (TimeCompare(tm, et) < 0) Then
                                        .Paused = True
                                        Continue For
                                    End If
                                End If
                                pauseDay = Integer.Parse(.PauseTime4.Substring(0, 1))
                                If pauseDay = 8 Or pauseDay = nowDay Then
                                    Dim et As String = .PauseTime4.Substring(8, 5)
                                    If (ts >= TimeSpan.Parse(.PauseTime4.Substring(2, 5))) And (TimeCompare(tm, et) < 0) Then
                                        .Paused = True
                                        Continue For
                                    End If
                                End If
                                pauseDay = Integer.Parse(.PauseTime5.Substring(0, 1))
                                If pauseDay = 8 Or pauseDay = nowDay Then
                                    Dim et As String = .PauseTime5.Substring(8, 5)
                                    If (ts >= TimeSpan.Parse(.PauseTime5.Substring(2, 5))) And (TimeCompare(tm, et) < 0) Then
                                        .Paused = True
                                        Continue For
                                    End If
                                End If
                                pauseDay = Integer.Parse(.PauseTime6.Substring(0, 1))
                                If pauseDay = 8 Or pauseDay = nowDay Then
                                    Dim et As String = .PauseTime6.Substring(8, 5)
                                    If (ts >= TimeSpan.Parse(.PauseTime6.Substring(2, 5))) And (TimeCompare(tm, et) < 0) Then
                                        .Paused = True
                                        Continue For
                                    End If
                                End If
                                pauseDay = Integer.Parse(.PauseTime7.Substring(0, 1))
                                If pauseDay = 8 Or pauseDay = nowDay Then
                                    Dim et As String = .PauseTime7.Substring(8, 5)
                                    If (ts >= TimeSpan.Parse(.PauseTime7.Substring(2, 5))) And (TimeCompare(tm, et) < 0) Then
                                        .Paused = True
                                        Continue For
                                    End If
                                End If
                            End If
                        End If
                        ' One progress step counts each download started.
                        If ProgressBar1.Visible Then
                            ProgressBar1.Value += 1
                        End If
                        ' The "s" marker is set before the download begins, so later passes skip
                        ' this URL until a result replaces it.
                        Wp(i) = "s"
                        Msg = .LastChecked
                        .LastChecked = Now.ToString("yyyy/MM/dd HH:mm:ss")
                        .LastUpdated = ""
                        .DlStartTime = Now
                        'URLの取得開始
                        Try
                            ' Speed priority downloads run on the delegate's async path and finish
                            ' through GetDownloadedStringAsync. Any other priority blocks here
                            ' until GetWebPage returns.
                            If .Priority = My.Resources.Priority_Speed Then
                                Dim DownloadStringAsyncDelegator As New DownloadStringAsyncDelegate(AddressOf DownloadStringAsync)
                                Try
                                    Dim res As IAsyncResult = DownloadStringAsyncDelegator.BeginInvoke(i, AddressOf GetDownloadedStringAsync, DownloadStringAsyncDelegator)
                                Catch ex As Exception
                                End Try
                            Else
                                Wp(i) = GetWebPage(.Adr, .EncodeType, .Priority = My.Resources.Priority_Speed, .AllowScript, .NoCache, .Timeout, .Format = My.Resources.Format_ScreenText, .UserName, .Password)
                            End If
                            ' With SaveMemory, the page is checked as soon as it is fetched.
                            ' Otherwise DLStarted keeps the timer calling back so later passes
                            ' check it.
                            If SaveMemory Then
                                'メモリ節約なら
                                WebPageCheck(i)
                            Else
                                '以後ページ取得を継続
                                DLStarted = True
                            End If
                        Catch ex As Exception
                            'ページが取得できなかった時
                            Wp(i) = Nothing
                        End Try
                    End If
                End If
            End With
        Next

        ' Shrinks the maximum to twice the started count, so a pass that started 3 of 5 URLs has a
        ' range of 0–6.
        If ProgressBar1.Visible Then
            ProgressBar1.Maximum = 2 * ProgressBar1.Value
        End If

    End Sub

End Class
