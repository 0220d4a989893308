' Runs the form's command buttons, tray menu, shutdown paths and alert output for a checker that
' watches a list of web pages held in the shared 1-based URL array. A manual check downloads and
' checks pages in one pass and then restores the buttons, while a started check hides the form and
' leaves Timer1 to drive checks. Every exit path stops page-download threads through
' AbortAllThreads before saving settings with SaveCurrentStatus. Alert tests fill message
' templates from an entry, then send mail, show the popup and play a sound. Settings files can be
' saved, loaded or wiped.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Logging
Imports System.Diagnostics
Imports System.IO
Imports System.Net.Mail
Imports System.Text
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.FileIO

Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

#Region "Module level variables"
    ''' <summary>
    ''' Filled with the expanded subject and body just before SendMail is called.
    ''' </summary>
    Dim MailSubject As String
    Dim MailBody As String
    ''' <summary>
    ''' Appended to the popup text after a mail is sent.
    ''' </summary>
    Dim MailSent As String
    Dim BackupPath As String
    ''' <summary>
    ''' Download threads indexed by URL number 1..NURL; ReDim to NURL gives slot 0 plus one slot per
    ''' entry.
    ''' </summary>
    Dim Thr() As System.Threading.Thread
    ''' <summary>
    ''' PlayChime appends error text here when CheckLog is on.
    ''' </summary>
    Dim LogText As String
    ''' <summary>
    ''' Reset to 0 before a manual check; if it is still 0 afterwards, a no-update message is shown.
    ''' </summary>
    Dim NoUpd As Integer
#End Region

    ''' <summary>
    ''' Does nothing while Chime is off. An empty sound means the defaults, with DefaultVolume
    ''' turned from a percent into the 0–1 range. WAV files play through the system sound player at
    ''' a volume set with waveOutSetVolume. Other files go through MdPlayer, and only that route
    ''' shows the popup's stop button. Errors are only logged, never shown.
    ''' </summary>
    Private Sub PlayChime(ByVal sound As String, ByVal volume As Single)
        If Not Chime Then Exit Sub
        Try
            If sound = "" Then
                sound = DefaultSound
                volume = DefaultVolume / 100
            End If
            MdPlayer.Stop()
            If sound.EndsWith(".wav", StringComparison.CurrentCultureIgnoreCase) Then
                ' The volume becomes a 4-digit hex word used for both channels. For example, 0.25
                ' gives about 16384, which is hex 4000, so the value sent is &H40004000. At 0 the
                ' result is &H00000000.
                Dim hc As String = "000" & Hex(65535 * volume)
                hc = hc.Substring(hc.Length - 4, 4)
                waveOutSetVolume(0, "&H" & hc & hc)
                My.Computer.Audio.Play(sound, AudioPlayMode.Background)
                PopupMessage.btnStopSound.Visible = False
            Else
                MdPlayer.Open(New Uri(sound))
                MdPlayer.Volume = volume
                MdPlayer.Play()
                PopupMessage.btnStopSound.Visible = True
            End If
        Catch ex As Exception
            If CheckLog Then LogText &= "!! Error in playing " & sound & vbCrLf & ex.Message & vbCrLf
        End Try
    End Sub

    ''' <summary>
    ''' Builds a sample alert for entry id and delivers it the same way a real update would: by
    ''' mail, by popup and by sound. Unlike PlayChime, it checks that the sound file exists and
    ''' shows errors in a message box.
    ''' </summary>
    Private Sub AlertTest(ByVal id As Integer)
        Dim PMsg As String
        Dim Msg As String
        Dim AlertSound As String
        Dim mailaddr As String
        Dim AlertVolume As Single

        With URL(id)
            Msg = MsgBody
            ' When title and address are the same, lines that put the two placeholders one after
            ' the other are merged, so the same text is not printed twice.
            If .Title = .Adr Then    ' For plain txt file
                Msg = Msg.Replace("<%NT>" & vbCrLf & "<%A>", "<%NT>").Replace("<%T>" & vbCrLf & "<%A>", "<%T>")
                Msg = Msg.Replace("<%A>" & vbCrLf & "<%NT>", "<%NT>").Replace("<%A>" & vbCrLf & "<%T>", "<%T>")
            End If
            ' <%T> is the title, <%NT> is the label plus title, <%A> is the address, and <%C> is
            ' removed. The header also fills <%D> with the last-check time.
            Msg = Msg.Replace("<%T>", .Title).Replace("<%NT>", .IDxLabel & .Title).Replace("<%A>", .Adr).Replace("<%C>", "") & vbCrLf & My.Resources.Alert_Test & vbCrLf
            PMsg = MsgHeader.Replace("<%T>", .Title).Replace("<%NT>", .IDxLabel & .Title).Replace("<%A>", .Adr).Replace("<%D>", .LastChecked) & vbCrLf & vbCrLf
            PMsg &= Msg & vbCrLf

            mailaddr = ""
            ' The entry's own address is used only when an SMTP server is set. The global MailTo
            ' is then added after a comma unless it is identical, so A and B give "A,B".
            If .OptMail <> "" And SmtpServer <> "" Then mailaddr = .OptMail
            If ByMail And MailTo <> "" Then
                If mailaddr <> MailTo Then
                    If mailaddr <> "" Then mailaddr &= ","
                    mailaddr &= MailTo
                End If
            End If
            If mailaddr <> "" Then
                MailSubject = MailSbj.Replace("<%T>", .Title).Replace("<%NT>", .IDxLabel & .Title).Replace("<%A>", .Adr).Replace("<%D>", .LastChecked)
                MailBody = PMsg
                SendMail(mailaddr)
                PMsg &= MailSent & vbCrLf
            End If
            If ByPopup Then
                With PopupMessage
                    .btnStopCheck.Visible = False
                    .Text = "[WebCheckM] " & My.Resources.Web_Update_Alert
                    With .RichTextBox1
                        ' Inserting at position 0 puts the newest alert above earlier text in the
                        ' popup.
                        .SelectionStart = 0
                        .SelectedText = PMsg & vbCrLf & vbCrLf : .Select(0, 0)
                    End With
                    .Show()
                    .WindowState = FormWindowState.Normal
                    Application.DoEvents()
                End With
                If Chime Then
                    If URL(id).CustomSound <> "" Then
                        AlertSound = URL(id).CustomSound
                        AlertVolume = URL(id).CustomVolume / 100
                    Else
                        AlertSound = DefaultSound
                        AlertVolume = DefaultVolume / 100
                    End If
                    ' A missing sound file ends the method after the popup has already been shown.
                    If Not My.Computer.FileSystem.FileExists(AlertSound) Then
                        MyMsgBox(My.Resources.No_Sound_File, MsgBoxStyle.OkOnly, AppName)
                        Exit Sub
                    End If
                    Try
                        MdPlayer.Stop()
                        If AlertSound.EndsWith(".wav", StringComparison.CurrentCultureIgnoreCase) Then
                            Dim hc As String = "000" & Hex(65535 * AlertVolume)
                            hc = hc.Substring(hc.Length - 4, 4)
                            waveOutSetVolume(0, "&H" & hc & hc)
                            My.Computer.Audio.Play(AlertSound, AudioPlayMode.Background)
                            PopupMessage.btnStopSound.Visible = False
                        Else
                            MdPlayer.Open(New Uri(AlertSound))
                            MdPlayer.Volume = AlertVolume
                            MdPlayer.Play()
                            PopupMessage.btnStopSound.Visible = True
                        End If
                    Catch ex As Exception
                        ' The error box shows the label only up to and including its first ")".
                        ' For example, "(3) Foo" becomes "(3)". If there is no ")", or it is at
                        ' index 0, the whole label is kept.
                        Dim ttl As String = URL(id).IDxLabel
                        Dim i As Integer = ttl.IndexOf(")")
                        If i > 0 Then ttl = ttl.Substring(0, i + 1)
                        MyMsgBox("(" & ttl & ")  " & ex.Message, MsgBoxStyle.OkOnly, AppName)
                    End Try
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Returns the 0-based index where two strings first differ, or -1 if they are equal. For
    ''' example, "abc" and "abd" give 2, "ab" and "abc" give 2 (the length of the shorter one), and
    ''' "" against any non-empty string gives 0. Any exception also yields -1.
    ''' </summary>
    Private Function FirstDifferentChar(ByVal str1 As String, ByVal str2 As String) As Integer
        If str1 = str2 Then Return -1
        If str1 = "" Or str2 = "" Then Return 0

        Dim i As Integer

        Try
            Dim lastA As Integer = str1.Length - 1
            Dim lastB As Integer = str2.Length - 1
            Dim lastCommon As Integer = lastA
            If lastCommon > lastB Then lastCommon = lastB
            If lastCommon < 0 Then
                FirstDifferentChar = -1
                Exit Function
            End If
            For i = 0 To lastCommon
                If str1.Substring(i, 1) <> str2.Substring(i, 1) Then
                    FirstDifferentChar = i
                    Exit Function
                End If
            Next

            If Not (lastA = lastB) Then
                FirstDifferentChar = lastCommon + 1
                Exit Function
            End If

            FirstDifferentChar = -1

        Catch ex As Exception
            FirstDifferentChar = -1
        End Try

    End Function

    ''' <summary>
    ''' Completion callback for DownloadStringAsync. AsyncState must be the invoked delegate so that
    ''' EndInvoke can be called on it. The result "index;content" is split at the first semicolon
    ''' only, so content holding ";" stays whole. For example, "3;&lt;html&gt;" stores
    ''' "&lt;html&gt;" in Wp(3). On any exception Wp is left unchanged.
    ''' </summary>
    Private Sub GetDownloadedStringAsync(ByVal ar As IAsyncResult)
        Dim caller As DownloadStringAsyncDelegate = ar.AsyncState
        Try
            Dim ret As String = caller.EndInvoke(ar)
            Dim i As Integer = ret.IndexOf(";")
            Dim ipage As Integer = Integer.Parse(ret.Substring(0, i))
            Wp(ipage) = ret.Substring(i + 1)
        Catch ex As Exception
        Finally
            caller = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Prefixes the page text with its entry index so the callback knows which Wp slot to fill. The
    ''' third argument is True only when Priority equals the speed setting.
    ''' </summary>
    Private Shared Function DownloadStringAsync(ByVal ipage As Integer) As String
        With URL(ipage)
            Return ipage.ToString & ";" &
                   GetWebPage(.Adr, .EncodeType, (.Priority = My.Resources.Priority_Speed), .AllowScript, .NoCache, .Timeout, (.Format = My.Resources.Format_ScreenText), .UserName, .Password)
        End With
    End Function

    ''' <summary>
    ''' Thread body that writes entry i's page into Wp(i), always passing False as the third
    ''' argument.
    ''' </summary>
    Private Sub GetFullPageThread(ByVal i As Integer)
        With URL(i)
            Wp(i) = GetWebPage(.Adr, .EncodeType, False, .AllowScript, .NoCache, .Timeout, (.Format = My.Resources.Format_ScreenText), .UserName, .Password)
        End With
    End Sub

    ''' <summary>
    ''' Runs one check synchronously while the form stays open. If items are selected, the user is
    ''' asked to confirm, and the check goes ahead only if at least one selected entry has an
    ''' address and is not marked NoCheck. List indices are 0-based and URL is 1-based, hence i+1.
    ''' </summary>
    Private Sub cmdCheckNow_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdCheckNow.Click
        If NURL < 1 Then Exit Sub
        Dim NwMsg As String
        Dim i As Integer, n As Integer
        NwMsg = GetNetworkStatus("")
        If NwMsg <> "" Then
            MyMsgBox(NwMsg, MsgBoxStyle.OkOnly, AppName) : Exit Sub
        End If

        If lstCheck.SelectedItems.Count > 0 Then
            If MyMsgBox("選択したwebページだけ更新チェックします", MsgBoxStyle.OkCancel, AppName) = MsgBoxResult.Cancel Then Exit Sub
            n = 0
            For Each i In lstCheck.SelectedIndices
                If URL(i + 1).Adr <> "" And Not URL(i + 1).NoCheck Then
                    n = 1
                    Exit For
                End If
            Next
            If n = 0 Then MyMsgBox(My.Resources.No_CheckOn, MsgBoxStyle.OkOnly, AppName) : Exit Sub
        End If

        ' The timer is stopped so scheduled checks don't overlap this one. Unsaved settings are
        ' written first.
        Timer1.Enabled = False
        PopupMessage.Close()
        If SettingChanged Then SaveSettings("")
        If CheckLog Then WriteLog("** CheckNow started at " & Now.ToString("yyyy/MM/dd HH:mm:ss") & vbCrLf & vbCrLf)
        ' Wp and Thr are resized here because the download code indexes them by entry number.
        ReDim Wp(NURL)
        ReDim Thr(NURL)
        CheckNow = True
        cmdCheckNow.Enabled = False : cmdStart.Enabled = False : cmdVersion.Enabled = False
        ' While checking, cmdExit becomes a stop button. See cmdExit_Click.
        cmdSave.Enabled = False : cmdRead.Enabled = False : cmdExit.Text = My.Resources.Stop_Process : ToolTip1.SetToolTip(cmdExit, My.Resources.Stop_Check)
        lblProgBar.Visible = True : ProgressBar1.Visible = True
        NoUpd = 0

        WebPageDLStart()
        WebPageCheck(0)

        CheckNow = False
        If CheckLog Then
            ' cmdExit_Click disables cmdExit when the user stops the check, so a disabled button
            ' is logged as "stopped".
            WriteLog("** CheckNow " & If(cmdExit.Enabled, "ended", "stopped") & " at " & Now.ToString("yyyy/MM/dd HH:mm:ss") & vbCrLf & vbCrLf & vbCrLf)
        End If

        cmdCheckNow.Enabled = True : cmdStart.Enabled = True : cmdVersion.Enabled = True
        cmdSave.Enabled = True : cmdRead.Enabled = True : cmdExit.Text = My.Resources.End_WebCheckM : ToolTip1.SetToolTip(cmdExit, My.Resources.Exit_WebCheckM)
        cmdExit.Enabled = True
        lblProgBar.Visible = False : ProgressBar1.Visible = False
        SettingChanged = True
        lstCheck.Refresh()

        If NoUpd = 0 Then
            If lstCheck.SelectedIndex = -1 Then
                MyMsgBox(My.Resources.No_Update, MsgBoxStyle.OkOnly, AppName)
            Else
                MyMsgBox(My.Resources.No_Update_Selected_Webpage, MsgBoxStyle.OkOnly, AppName)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hides the form to the tray, resets the list selection and starts timer-driven checking.
    ''' </summary>
    Private Sub cmdStart_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdStart.Click
        If NURL < 1 Then Exit Sub
        Dim NwMsg As String
        NwMsg = GetNetworkStatus("")
        If NwMsg <> "" Then
            MyMsgBox(NwMsg, MsgBoxStyle.OkOnly, AppName) : Exit Sub
        End If
        TabControl1.SelectedTab = tbCheck
        lstCheck.SelectedIndex = -1
        Me.Hide()

        Try
            NotifyIcon1.Visible = True
            ' Tray-icon failures are ignored so that checking still starts.
            NotifyIcon1.ShowBalloonTip(2000)
        Catch ex As Exception
        End Try
        If SettingChanged Then SaveSettings("")

        If CheckLog Then WriteLog("** Started at " & Now.ToString("yyyy/MM/dd HH:mm:ss") & vbCrLf & vbCrLf)
        SettingChanged = True
        CheckNow = False
        StartCheck()
    End Sub

    ''' <summary>
    ''' Resets Wp and Thr and starts Timer1. Any active entry whose interval unit is seconds forces
    ''' a 500 ms tick, and the loop stops at the first such entry. Otherwise SetTimerInterval picks
    ''' the interval.
    ''' </summary>
    Private Sub StartCheck()
        Dim i As Integer
        If NURL < 1 Then Exit Sub

        Timer1.Enabled = False
        ReDim Wp(NURL)
        ReDim Thr(NURL)
        ClosestCheckTime = Now
        Timer1.Interval = 1000
        ShortInterval = False
        For i = 1 To NURL
            With URL(i)
                If .Adr <> "" And Not .NoCheck Then
                    If .IntervalUnit = My.Resources.Unit_Second Then
                        ShortInterval = True
                        Exit For
                    End If
                End If
            End With
        Next
        If ShortInterval Then
            Timer1.Interval = 500
        Else
            SetTimerInterval()
        End If
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' During a check, confirming the stop prompt aborts threads and disables the button, which
    ''' ends the check without exiting. Cancelling that prompt falls through to the exit prompt.
    ''' Exceptions are swallowed, so Dispose and End still run, and End ends the process.
    ''' </summary>
    Private Sub cmdExit_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdExit.Click
        Try
            If RunOnWinStartup Then Exit Sub
            If cmdExit.Text = My.Resources.Stop_Process Then
                If MyMsgBox(My.Resources.Stop_Checking, MsgBoxStyle.OkCancel, AppName) = MsgBoxResult.Ok Then
                    AbortAllThreads()
                    cmdExit.Enabled = False
                    Exit Sub
                End If
            End If
            If MyMsgBox(My.Resources.Exit_WebCheckM, MsgBoxStyle.OkCancel, AppName) = MsgBoxResult.Cancel Then Exit Sub
            AbortAllThreads()
            SaveCurrentStatus()
        Catch ex As Exception
        End Try

        Me.Dispose()
        End
    End Sub

    ''' <summary>
    ''' Logoff or shutdown stops threads and saves state, since FormClosing only handles
    ''' UserClosing.
    ''' </summary>
    Private Sub SystemEvents_SessionEnding(sender As Object, e As Microsoft.Win32.SessionEndingEventArgs)
        If e.Reason = SessionEndReasons.Logoff Or e.Reason = SessionEndReasons.SystemShutdown Then
            If CheckLog Then WriteLog("** Logoff or System Shutdown at " & Now.ToString("yyyy/MM/dd HH:mm:ss") & vbCrLf & vbCrLf & vbCrLf)
            AbortAllThreads()
            SaveCurrentStatus()
        End If
    End Sub

    ''' <summary>
    ''' Deletes the whole AppDataDir tree without saving anything. End is reached only if the delete
    ''' succeeds; otherwise the error is shown and the app keeps running.
    ''' </summary>
    Private Sub btnClearExit_Click(sender As Object, e As EventArgs) Handles btnClearExit.Click
        If MsgBox("設定・履歴などを完全に消去し、終了しますか" & vbCrLf & "(復元はできません）", MsgBoxStyle.OkCancel, AppName) = MsgBoxResult.Ok Then
            Try
                My.Computer.FileSystem.DeleteDirectory(AppDataDir, DeleteDirectoryOption.DeleteAllContents)
                End
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.OkOnly, "CleanUpAppData")
            End Try
        End If
    End Sub

    Private Sub Form1_FormClosing(ByVal eventSender As Object, ByVal eventArgs As FormClosingEventArgs)
        ' Only a user close asks for confirmation. Other close reasons go through without this
        ' save.
        If eventArgs.CloseReason = CloseReason.UserClosing Then
            If MyMsgBox(My.Resources.Exit_WebCheckM, MsgBoxStyle.OkCancel, AppName) = MsgBoxResult.Cancel Then
                eventArgs.Cancel = True
            Else
                AbortAllThreads()
                SaveCurrentStatus()
            End If
        End If
    End Sub

    Private Sub Form1_FormClosed(ByVal eventSender As Object, ByVal eventArgs As FormClosedEventArgs)
        ' SystemEvents is static, so the handler is detached here; otherwise the event would keep
        ' referring to the closed form.
        RemoveHandler SystemEvents.SessionEnding, AddressOf SystemEvents_SessionEnding
    End Sub

    ''' <summary>
    ''' Holding Ctrl skips saving settings and form size. The tray icon and context menu are
    ''' disposed, so this runs only on the way out.
    ''' </summary>
    Private Sub SaveCurrentStatus()
        Timer1.Enabled = False
        If Not My.Computer.Keyboard.CtrlKeyDown Then
            If SettingChanged Then SaveSettings("")
            SaveFormSize()
        End If
        ContextMenuStrip1.Dispose()
        Try
            NotifyIcon1.Visible = False
            NotifyIcon1.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub AbortAllThreads()
        ' The flag is set first so download code that polls it can stop by itself, and the loop
        ' then deals with any thread still in Running.
        CancelGetWebPage = True
        Dim ipg As Integer
        Try
            ' Before the first ReDim, Thr is Nothing and UBound throws. The empty Catch absorbs
            ' that.
            If UBound(Thr) > 0 Then
                For ipg = 1 To NURL
                    If Thr(ipg) IsNot Nothing Then
                        If Thr(ipg).ThreadState = System.Threading.ThreadState.Running Then Thr(ipg).Abort()
                        Thr(ipg) = Nothing
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Bringing the form back from the tray stops timer checking and threads, unless it was started
    ''' with Windows or a manual check is running. Focus goes to Add when the list is empty and to
    ''' Start otherwise.
    ''' </summary>
    Private Sub Form1_VisibleChanged(sender As System.Object, e As System.EventArgs)
        If Not Me.Visible Then Exit Sub
        If lblProgBar.Text = My.Resources.Checking Then
            lblProgBar.Visible = False : ProgressBar1.Visible = False
        End If
        If CheckLog And Timer1.Interval > 1 And Not RunOnWinStartup Then
            WriteLog("** Stopped at " & Now.ToString("yyyy/MM/dd HH:mm:ss") & vbCrLf & vbCrLf & vbCrLf)
        End If
        If Not RunOnWinStartup And Not CheckNow Then
            If Timer1.Enabled Then Timer1.Enabled = False
            AbortAllThreads()
        End If

        If NURL = 0 Then
            Me.ActiveControl = btnAdd
        Else
            Me.ActiveControl = cmdStart
        End If
    End Sub

    Private Sub ContextMenuStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked
        Dim cms As ContextMenuStrip = CType(sender, ContextMenuStrip)
        Dim tms As ToolStripMenuItem
        Dim idx As Integer
        ' The item index is worked out from the Selected item, not from e.ClickedItem. It is
        ' 1-based, and 0 (nothing selected) does nothing.
        For i As Integer = 0 To cms.Items.Count - 1
            tms = CType(cms.Items(i), ToolStripMenuItem)
            If tms.Selected Then
                idx = i + 1
                Exit For
            End If
        Next

        Select Case idx
            Case 1
                Me.WindowState = FormWindowState.Normal
                Me.Show()
            Case 2
                Me.Show()
                ' Showing the form first lets the exit prompt appear over a visible window.
                cmdExit_Click(sender, New System.EventArgs)
        End Select
    End Sub

    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        Me.WindowState = FormWindowState.Normal : Me.Show()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim SaveFileDialog1 As New Microsoft.Win32.SaveFileDialog
        Dim result As System.Windows.Forms.DialogResult
        Try
            SaveFileDialog1.FileName = Path.GetFileName(BackupPath)
            SaveFileDialog1.InitialDirectory = Path.GetDirectoryName(BackupPath)
            SaveFileDialog1.Filter = My.Resources.File_Ext
            SaveFileDialog1.FilterIndex = 1
            SaveFileDialog1.Title = My.Resources.SaveF_Title
            SaveFileDialog1.RestoreDirectory = True
            SaveFileDialog1.OverwritePrompt = True
            SaveFileDialog1.CheckPathExists = True
            SaveFileDialog1.DefaultExt = "ini"
            result = SaveFileDialog1.ShowDialog()
            ' Microsoft.Win32's ShowDialog returns Nullable(Of Boolean). Under Option Strict Off,
            ' True converts to -1, which is what this test catches.
            If result = -1 Or result = Windows.Forms.DialogResult.OK Then
                SaveSettings(SaveFileDialog1.FileName)
                BackupPath = SaveFileDialog1.FileName
            End If
        Catch ex As Exception
            MyMsgBox(ex.Message, MsgBoxStyle.OkOnly, AppName)
        End Try
    End Sub

    Private Sub btnClearData_Click(sender As Object, e As EventArgs) Handles btnClearData.Click
        If MsgBox("これまでアクセスしたウェブサイトのデータを全て消去しますか" & vbCrLf & "(復元はできません）", MsgBoxStyle.OkCancel, AppName) = MsgBoxResult.Ok Then
            Try
                ' Only .html files directly in AppDataDir are removed; subfolders other than
                ' OldPageDir are left alone.
                For Each fn As String In Directory.GetFiles(AppDataDir, "*.html")
                    Debug.Print(fn)
                    My.Computer.FileSystem.DeleteFile(fn)
                Next
                If Directory.Exists(OldPageDir) Then My.Computer.FileSystem.DeleteDirectory(OldPageDir, DeleteDirectoryOption.DeleteAllContents)
                MsgBox("これまでアクセスしたウェブサイトのデータを全て消去しました", MsgBoxStyle.OkOnly, AppName)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.OkOnly, "CleanUpAppDate")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Loads a settings file that replaces the current list. Addresses are captured before loading
    ''' so that afterwards each old index that is gone, or whose address changed, has its saved page
    ''' deleted. For example, 3 entries replaced by 2 with a different second address delete the
    ''' pages of entries 2 and 3.
    ''' </summary>
    Private Sub cmdRead_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdRead.Click
        Dim OpenFileDialog1 As New Microsoft.Win32.OpenFileDialog
        Dim adr(NURL) As String
        Dim i As Integer
        Dim nU As Integer = NURL
        For i = 1 To NURL
            adr(i) = URL(i).Adr
        Next
        Try
            OpenFileDialog1.FileName = "WebCheckM.ini"
            OpenFileDialog1.InitialDirectory = Path.GetDirectoryName(BackupPath)
            OpenFileDialog1.Filter = My.Resources.File_Ext
            OpenFileDialog1.FilterIndex = 1
            OpenFileDialog1.Title = My.Resources.ReadF_Title
            OpenFileDialog1.RestoreDirectory = True
            OpenFileDialog1.CheckFileExists = True
            OpenFileDialog1.CheckPathExists = True
            Dim result As System.Windows.Forms.DialogResult
            result = OpenFileDialog1.ShowDialog()
            If result = -1 Or result = Windows.Forms.DialogResult.OK Then
                If NURL > 0 Then
                    ' Confirmation is asked only when there are entries to replace.
                    If MyMsgBox(My.Resources.Replace_Settings, MsgBoxStyle.OkCancel, AppName) = MsgBoxResult.Cancel Then Exit Sub
                End If
                GetSettings(OpenFileDialog1.FileName)
                ' Called so that anything tied to the list selection picks up the loaded settings.
                lstCheck_SelectedIndexChanged(eventSender, eventArgs)
                BackupPath = OpenFileDialog1.FileName
                For i = 1 To nU
                    If i > NURL Or adr(i) <> URL(i).Adr Then DeleteHtmlFile(i)
                Next
                SettingChanged = True
            End If
        Catch ex As Exception
            MyMsgBox(ex.Message, MsgBoxStyle.OkOnly, AppName)
        End Try
    End Sub

    ''' <summary>
    ''' Returns "" when text or key is empty. The key is extended with AesKey and cut to 16
    ''' characters for a 128-bit key. The text is taken as UTF-16 bytes, so decryption must decode
    ''' with Encoding.Unicode. For example, 5 characters give 10 bytes, PKCS7 pads them to one
    ''' 16-byte block, and Base64 turns that into 24 characters.
    ''' </summary>
    Private Function Encrypt(ByVal text As String, ByVal key As String) As String
        If text = "" Or key = "" Then Return ""
        key &= AesKey : key = key.Substring(0, 16)
        Dim aes As New System.Security.Cryptography.AesCryptoServiceProvider
        aes.BlockSize = 128
        aes.KeySize = 128
        ' With a fixed IV, the same text and key always give the same output.
        aes.IV = System.Text.Encoding.UTF8.GetBytes(AesIV)
        aes.Key = System.Text.Encoding.UTF8.GetBytes(key)
        aes.Mode = System.Security.Cryptography.CipherMode.CBC
        aes.Padding = System.Security.Cryptography.PaddingMode.PKCS7
        Dim plainBytes As Byte() = System.Text.Encoding.Unicode.GetBytes(text)
        Using encryptor As System.Security.Cryptography.ICryptoTransform = aes.CreateEncryptor()
            Dim cipherBytes As Byte() = encryptor.TransformFinalBlock(plainBytes, 0, plainBytes.Length)
            Return Convert.ToBase64String(cipherBytes)
        End Using
    End Function

End Class
