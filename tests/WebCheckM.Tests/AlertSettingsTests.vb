' The alert settings tab of Form1 and the exit: what the tab sets is written by SaveSettings
' and read back by GetSettings; closing the window saves the settings and the window size.
Public Class AlertSettingsTests

    ' A settings file's message lines (the program's defaults come from Form1_Load).
    Private Const Notify = "[Notify]" & vbCrLf & "MsgHeader=<%D>" & vbCrLf & "MsgBody=<%T>" & vbCrLf

    Private Shared Function Boxes(f As Form1) As CheckBox()
        Return {f.chkByPopup, f.chkTopMost, f.chkChime, f.chkWaitSoundComplete, f.chkOpenWebPage, f.chkByMail, f.chkAlertHistory,
                f.chkLog, f.chkVersionUp, f.chkSaveMemory, f.chkSaveMht, f.chkSkipErr}
    End Function

    <Fact>
    Public Sub AlertTabSettingsAreSavedAndReadBack()
        Dim ini = Path.GetTempFileName()
        File.WriteAllText(ini, Notify)
        Dim before() As Boolean
        Using f As New Form1
            NURL = 0 : ReDim URL(1)
            Invoke(f, "GetSettings", ini)
            For Each c In Boxes(f) : c.Checked = Not c.Checked : Next
            before = Boxes(f).Select(Function(c) c.Checked).ToArray()
            f.txtMailTo.Text = "a@test.invalid;b@test.invalid"
            f.txtSmtpServer.Text = "127.0.0.1"
            f.txtSmtpUserName.Text = "user"
            f.txtSmtpPassword.Text = "秘密"
            f.cmbServerPort.Text = "465"
            Run(f, "btnSetSound_Click", Sub(d)
                                             DirectCast(d, Sound).udVolume.Value = 40
                                             DirectCast(d, Sound).btnOK.PerformClick()
                                         End Sub)
            Run(f, "btnFormat_Click", Sub(d)
                                          DirectCast(d, MessageFormat).txtMailSubject.Text = "更新 <%T>"
                                          DirectCast(d, MessageFormat).udFontSize.Value = 12
                                          DirectCast(d, MessageFormat).btnSave.PerformClick()
                                      End Sub)
            Invoke(f, "SaveSettings", ini)
            ' Start with Windows is the Run value under HKCU, not a line of the settings file.
            Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Run").Close()
            Dim startup = Function() Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run").GetValue(f.ProductName)
            f.chkWinStartup.Checked = True
            Assert.EndsWith(" /fromStartup", CStr(startup()))
            f.chkWinStartup.Checked = False
            Assert.Null(startup())
        End Using
        DefaultVolume = 0 : MailSbj = "" : MsgFontSize = 0
        Using f As New Form1
            Invoke(f, "GetSettings", ini)
            Assert.Equal(before, Boxes(f).Select(Function(c) c.Checked))
            Assert.Equal({"a@test.invalid,b@test.invalid", "127.0.0.1", "user", "秘密", "465"},
                         {f.txtMailTo.Text, f.txtSmtpServer.Text, f.txtSmtpUserName.Text, f.txtSmtpPassword.Text, f.cmbServerPort.Text})
            Assert.True(f.chkUseSSL.Checked)
            Assert.Equal({40, 12}, {DefaultVolume, MsgFontSize})
            Assert.Equal("更新 <%T>", MailSbj)
        End Using
        File.Delete(ini)
    End Sub

    ' Mail alerts switched on with no server: leaving the alert tab is refused and mail is off.
    <Fact>
    Public Sub LeavingTheAlertTabWithMailButNoServerIsRefused()
        Dim ini = Path.GetTempFileName()
        File.WriteAllText(ini, Notify & "ByPopup=True" & vbCrLf & "ByMail=False" & vbCrLf & "[Mail]" & vbCrLf & "UseSSL=False" & vbCrLf)
        Using f As New Form1
            NURL = 0 : ReDim URL(1)
            Invoke(f, "GetSettings", ini)
            f.TabControl1.SelectedIndex = 1
            f.chkByMail.Checked = True
            Dim said = ""
            Dim leave As New TabControlCancelEventArgs(f.tbCheck, 0, False, TabControlAction.Selecting)
            Run(f, "TabControl1_Selecting", Sub(d)
                                                said = DirectCast(d, MsgDialog).lblMsg.Text
                                                Yes(d)
                                            End Sub, f.TabControl1, leave)
            Assert.Equal(Global.WebCheckM.My.Resources.Error_MailServer, said)
            Assert.True(leave.Cancel)
            Assert.False(f.chkByMail.Checked)
        End Using
        File.Delete(ini)
    End Sub

    ' The alert history is shown from its RTF file; clearing it asks again before it also
    ' deletes every page's update history.
    <Fact>
    Public Sub AlertHistoryIsShownAndClearedWithThePageHistories()
        AppDataDir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName & "/"
        AlertHistoryFile = AppDataDir & "AlertHistory.rtf"
        File.WriteAllText(AlertHistoryFile, "{\rtf1\ansi stock 3\par}")
        File.WriteAllText(AppDataDir & "WebPage1.txt", "履歴")
        Using f As New Form1
            Invoke(f, "btnShowAlertHistory_Click")
            Assert.Contains("stock 3", Global.WebCheckM.My.MyProject.Forms.DispAlertHistory.RichTextBox1.Text)
            Global.WebCheckM.My.MyProject.Forms.DispAlertHistory.Close()
            Run(f, "btnClearAlertHistory_Click", Yes)
        End Using
        Assert.False(File.Exists(AlertHistoryFile))
        Assert.False(File.Exists(AppDataDir & "WebPage1.txt"))
    End Sub

    ' Closing the window (asked to confirm) saves changed settings to WebCheckM.ini and the
    ' window size to FormSize.dat. A changed message format alone is a changed setting.
    <Fact>
    Public Sub ClosingSavesChangedSettingsAndWindowSize()
        Dim dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName & "/"
        IniFilePath = dir & "WebCheckM.ini" : FormSizePath = dir & "FormSize.dat"
        File.WriteAllText(IniFilePath, Notify & "[Mail]" & vbCrLf & "UseSSL=False" & vbCrLf)
        Using f As New Form1
            NURL = 0 : ReDim URL(1)
            Invoke(f, "GetSettings", "")
            f.Width = 812 : f.Height = 655
            Run(f, "btnFormat_Click", Sub(d)
                                          DirectCast(d, MessageFormat).txtMailSubject.Text = "閉じる前 <%T>"
                                          DirectCast(d, MessageFormat).btnSave.PerformClick()
                                      End Sub)
            Run(f, "Form1_FormClosing", Yes, f, New FormClosingEventArgs(CloseReason.UserClosing, False))
        End Using
        Assert.Contains("MailSbj=閉じる前 <%T>", File.ReadAllText(IniFilePath))
        Assert.Equal({"812", "655"}, {ReadIniSetting(FormSizePath, "MainForm", "Width", ""), ReadIniSetting(FormSizePath, "MainForm", "Height", "")})
    End Sub
End Class
