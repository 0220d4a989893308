' Saves the form's state to disk: the main window size, and a text settings file holding per-URL
' check options, notification options and mail options. SaveSettings builds the whole file as one
' string and compares it with what is already on disk. When it differs and the main file is the
' target, it rotates up to three backups before overwriting. If that write fails, it restores the
' newest backup. WaitHdIdle and FindExeFile are helpers that poll a disk performance counter and
' ask the shell for a file's associated program.
Imports System.IO
Imports System.Text
Imports System.Web
Imports System.Threading
Imports Microsoft.Web.WebView2.Core
Imports Microsoft.Win32

Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Mail and notification options held on the form; SaveSettings writes them under the [Mail]
    ''' and [Notify] sections.
    ''' </summary>
    Dim SmtpServer, SmtpUserName, SmtpPassword, MailFrom, MailTo, CharSet As String
    Dim ServerPort As Integer
    Dim AlertHistory, ByMail, ByPopup, Chime, WaitSoundComplete, OpenWebPage, UseSSL, PopTopMost, SkipErr, CheckVersionUp As Boolean
    ''' <summary>
    ''' Samples the total physical-disk busy percentage up to 60 times, sleeping 3 s after each
    ''' sample that does not end the wait. It returns after three consecutive readings below 90, or
    ''' after about 180 s (60 × 3 s).
    ''' </summary>
    Private Sub WaitHdIdle()  'Wait until the HD is completly idle or 3min
        Const MachineName As String = "."
        Const CategoryName As String = "PhysicalDisk"
        Const CounterName As String = "% Disk Time"
        Const InstanceName As String = "_Total"
        Dim MyHdCounter As PerformanceCounter = Nothing
        Try
            ' If the category or counter is not present on this machine, the method returns at
            ' once without waiting.
            If PerformanceCounterCategory.Exists(CategoryName, MachineName) Then
                If PerformanceCounterCategory.CounterExists(CounterName, CategoryName, MachineName) Then
                    MyHdCounter = New PerformanceCounter(CategoryName, CounterName, InstanceName, MachineName)
                    Dim IdleTimes As Integer = 0
                    For I As Integer = 0 To 59
                        ' A counter's first NextValue usually returns 0, so the first sample
                        ' normally counts as idle. The earliest return is then about 6 s: readings
                        ' at 0, 3 and 6 s.
                        If MyHdCounter.NextValue < 90 Then
                            IdleTimes += 1
                            ' More than 2 means three idle readings in a row.
                            If IdleTimes > 2 Then Exit For
                        Else
                            ' Any busy reading resets the run, so the idle readings must be
                            ' consecutive.
                            IdleTimes = 0
                        End If
                        Thread.Sleep(3000)
                    Next
                End If
            End If
        Catch ex As Exception
        Finally
            ' Disposed on every path, including when the counter throws; such exceptions are
            ' swallowed, so waiting just ends.
            If MyHdCounter IsNot Nothing Then MyHdCounter.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The shell32 lookup of the program associated with a file. Results of 32 or below signal
    ''' failure.
    ''' </summary>
    <Runtime.InteropServices.DllImport("shell32.dll")> Private Shared Function FindExecutable(ByVal lpFile As String, ByVal lpDirectory As String, ByVal lpResult As StringBuilder) As Long
    End Function
    ''' <summary>
    ''' Returns the associated program's path, or an empty string when the shell reports no
    ''' association or an error.
    ''' </summary>
    Private Function FindExeFile(fileName As String) As String
        ' Fixed 255-character buffer that the API fills with the program path.
        Dim sb As New StringBuilder(255)
        If FindExecutable(fileName, Nothing, sb) <= 32 Then
            Return String.Empty
        Else
            Return sb.ToString()
        End If
    End Function

    ''' <summary>
    ''' Size is stored only in the Normal state, so minimized or maximized bounds never replace the
    ''' last restored size.
    ''' </summary>
    Private Sub SaveFormSize()
        If WindowState = FormWindowState.Normal Then
            WriteIniSetting(FormSizePath, "MainForm", "Width", Width)
            WriteIniSetting(FormSizePath, "MainForm", "Height", Height)
        End If
    End Sub

    ''' <summary>
    ''' Without an argument, the target is the main settings file, with backup rotation and
    ''' SettingChanged handling. With a path, the same text is written to that path only.
    ''' </summary>
    Private Sub SaveSettings(Optional ByVal inif As String = "")
        Dim i As Integer
        Me.Cursor = Cursors.WaitCursor
        ' Sections are written in this order: [Check], one [URL_n] per entry, [Notify], [Mail].
        ' Each line is a key=value pair ended with CRLF.
        Dim MyText = "[Check]" & vbCrLf
        MyText = MyText & "NURL=" & NURL.ToString & vbCrLf
        MyText = MyText & "SearchEngine=" & SearchEngine & vbCrLf
        ' Entries are 1-based; with NURL = 0, no [URL_n] sections appear.
        For i = 1 To NURL
            With URL(i)
                MyText = MyText & "[URL_" & i.ToString & "]" & vbCrLf
                MyText = MyText & "URLTitle=" & .Title & vbCrLf
                MyText = MyText & "URLAdr=" & .Adr & vbCrLf
                ' An entry with an empty address is saved with only its title and address lines.
                If .Adr <> "" Then
                    MyText = MyText & "AllowScript=" & .AllowScript.ToString & vbCrLf
                    MyText = MyText & "NoCache=" & .NoCache.ToString & vbCrLf
                    MyText = MyText & "NoSkipErr=" & .NoSkipErr.ToString & vbCrLf
                    MyText = MyText & "CheckTime=" & .CheckTime.ToString("yyyy/MM/dd HH:mm:ss") & vbCrLf
                    ' Interval and unit share one value separated by a space, e.g. 30 followed by
                    ' " " and the unit text.
                    MyText = MyText & "ChkInterval=" & .Interval.ToString & " " & .IntervalUnit & vbCrLf
                    MyText = MyText & "ChkTimeout=" & .Timeout.ToString & vbCrLf
                    MyText = MyText & "ChkWaitTime=" & .WaitTime.ToString & vbCrLf
                    MyText = MyText & "ChkPriority=" & .Priority & vbCrLf
                    MyText = MyText & "ChkFormat=" & .Format & vbCrLf
                    MyText = MyText & "ChkRegionTop=" & .RegionTop.ToString & vbCrLf
                    MyText = MyText & "ChkRegionBottom=" & .RegionBottom.ToString & vbCrLf
                    MyText = MyText & "RegionTopPhrase=" & .TopPhrase & vbCrLf
                    MyText = MyText & "RegionBottomPhrase=" & .BottomPhrase & vbCrLf
                    MyText = MyText & "MinimumRegion=" & .MinimumRegion.ToString & vbCrLf
                    MyText = MyText & "SkipEmpty=" & .SkipEmpty.ToString & vbCrLf
                    MyText = MyText & "ChkTarget=" & .Target & vbCrLf
                    MyText = MyText & "TargetOrder=" & .TargetOrder.ToString & vbCrLf
                    MyText = MyText & "NeglectBlank=" & .NeglectBlank.ToString & vbCrLf
                    MyText = MyText & "ChkUp=" & .ChkUp.ToString & vbCrLf
                    MyText = MyText & "ChkDown=" & .ChkDown.ToString & vbCrLf
                    MyText = MyText & "ChkHigher=" & .ChkHigher.ToString & vbCrLf
                    MyText = MyText & "ValHigher=" & .ValHigher & vbCrLf
                    MyText = MyText & "ChkLower=" & .ChkLower.ToString & vbCrLf
                    MyText = MyText & "ValLower=" & .ValLower & vbCrLf
                    MyText = MyText & "ChkEqual=" & .ChkEqual.ToString & vbCrLf
                    MyText = MyText & "ValEqual=" & .ValEqual & vbCrLf
                    MyText = MyText & "OnlyNew=" & .OnlyNew.ToString & vbCrLf
                    MyText = MyText & "OptMail=" & .OptMail & vbCrLf
                    ' Line breaks become the two characters \n and tabs become four spaces,
                    ' keeping the message on one line. If OptMsg is Nothing, Replace throws and an
                    ' empty value is written instead.
                    Try
                        MyText = MyText & "OptMsg=" & .OptMsg.Replace(vbCrLf, "\n").Replace(vbTab, "    ") & vbCrLf
                    Catch ex As Exception
                        MyText = MyText & "OptMsg=" & vbCrLf
                    End Try
                    MyText = MyText & "CustomSound=" & .CustomSound & vbCrLf
                    MyText = MyText & "CustomVolume=" & .CustomVolume.ToString & vbCrLf
                    MyText = MyText & "LastChecked=" & .LastChecked & vbCrLf
                    MyText = MyText & "LastUpdated=" & .LastUpdated & vbCrLf
                    MyText = MyText & "EncodeType=" & .EncodeType & vbCrLf
                    MyText = MyText & "NoCheck=" & .NoCheck.ToString & vbCrLf
                    MyText = MyText & "ErrorMessage=" & .ErrMsg & vbCrLf
                    ' Pause times are saved only when pausing is on. Each of the seven values is
                    ' followed by ";", giving seven semicolons.
                    If .PauseCheck = True Then
                        MyText = MyText & "PauseTime=" & (.PauseTime1 + ";" + .PauseTime2 + ";" + .PauseTime3 + ";" + .PauseTime4 + ";" +
                                    .PauseTime5 + ";" + .PauseTime6 + ";" + .PauseTime7 + ";") & vbCrLf
                        MyText = MyText & "ResetAfterPause=" & .ResetAfterPause.ToString & vbCrLf
                    End If
                    ' The user name is stored only when set. The password is stored only when set,
                    ' passed through Encrypt with the user name as its second argument, and
                    ' prefixed with "_.".
                    If .UserName <> "" Then MyText = MyText & "UserName=" & .UserName & vbCrLf
                    If .Password <> "" Then MyText = MyText & "Password=_." & Encrypt(.Password, .UserName) & vbCrLf
                    MyText = MyText & "DelCrLf=" & .DelCrLf.ToString & vbCrLf
                    MyText = MyText & "DelTab=" & .DelTab.ToString & vbCrLf
                    MyText = MyText & "DelTag=" & .DelTag.ToString & vbCrLf
                    MyText = MyText & "DelBlank=" & .DelBlank.ToString & vbCrLf
                    ' Each replacement pair is written only when its search text is non-empty; the
                    ' replacement may be empty.
                    If .RepFrom1 <> "" Then
                        MyText = MyText & "RepFrom1=" & .RepFrom1 & vbCrLf
                        MyText = MyText & "RepTo1=" & .RepTo1 & vbCrLf
                    End If
                    If .RepFrom2 <> "" Then
                        MyText = MyText & "RepFrom2=" & .RepFrom2 & vbCrLf
                        MyText = MyText & "RepTo2=" & .RepTo2 & vbCrLf
                    End If
                    If .RepFrom3 <> "" Then
                        MyText = MyText & "RepFrom3=" & .RepFrom3 & vbCrLf
                        MyText = MyText & "RepTo3=" & .RepTo3 & vbCrLf
                    End If
                    If .RepFrom4 <> "" Then
                        MyText = MyText & "RepFrom4=" & .RepFrom4 & vbCrLf
                        MyText = MyText & "RepTo4=" & .RepTo4 & vbCrLf
                    End If
                    If .RepFrom5 <> "" Then
                        MyText = MyText & "RepFrom5=" & .RepFrom5 & vbCrLf
                        MyText = MyText & "RepTo5=" & .RepTo5 & vbCrLf
                    End If
                End If
            End With
        Next i

        MyText = MyText & "[Notify]" & vbCrLf
        MyText = MyText & "MsgHeader=" & MsgHeader & vbCrLf
        Try
            ' Same single-line flattening as OptMsg. A Nothing body falls back to a value holding
            ' one space.
            MyText = MyText & "MsgBody=" & MsgBody.Replace(vbCrLf, "\n").Replace(vbTab, "    ") & vbCrLf
        Catch ex As Exception
            MyText = MyText & "MsgBody= " & vbCrLf
        End Try
        MyText = MyText & "MailSbj=" & MailSbj & vbCrLf
        MyText = MyText & "MsgFontSize=" & MsgFontSize & vbCrLf
        MyText = MyText & "LinkOldPage=" & LinkOldPage & vbCrLf
        MyText = MyText & "ByPopup=" & ByPopup.ToString & vbCrLf
        MyText = MyText & "PopTopMost=" & PopTopMost.ToString & vbCrLf
        MyText = MyText & "SkipErr=" & SkipErr.ToString & vbCrLf
        MyText = MyText & "Chime=" & Chime.ToString & vbCrLf
        MyText = MyText & "WaitSoundComplete=" & WaitSoundComplete.ToString & vbCrLf
        MyText = MyText & "Sound=" & DefaultSound & vbCrLf
        MyText = MyText & "Volume=" & DefaultVolume & vbCrLf
        MyText = MyText & "OpenWebPage=" & OpenWebPage.ToString & vbCrLf
        MyText = MyText & "ByMail=" & ByMail.ToString & vbCrLf
        MyText = MyText & "AlertHistory=" & AlertHistory.ToString & vbCrLf
        MyText = MyText & "CheckLog=" & CheckLog.ToString & vbCrLf
        MyText = MyText & "CheckVersionUp=" & CheckVersionUp.ToString & vbCrLf
        MyText = MyText & "SaveMemory=" & SaveMemory.ToString & vbCrLf
        MyText = MyText & "SaveMht=" & SaveMht.ToString & vbCrLf
        MyText = MyText & "[Mail]" & vbCrLf
        MyText = MyText & "MailTo=" & MailTo & vbCrLf
        MyText = MyText & "MailFrom=" & MailFrom & vbCrLf
        MyText = MyText & "CharSet=" & CharSet & vbCrLf
        MyText = MyText & "SmtpUserName=" & SmtpUserName & vbCrLf
        ' Unlike the per-URL password, the SMTP password line is written even when the password is
        ' empty.
        MyText = MyText & "SmtpPassword=_." & Encrypt(SmtpPassword, SmtpUserName) & vbCrLf
        MyText = MyText & "SmtpServer=" & SmtpServer & vbCrLf
        MyText = MyText & "ServerPort=" & ServerPort.ToString & vbCrLf
        MyText = MyText & "UseSSL=" & UseSSL.ToString & vbCrLf
        ' Backups rotate only when the new text differs from the file's current contents. The file
        ' itself is still rewritten either way.
        If inif = "" Then
            inif = IniFilePath
            If MyText <> ReadIniFile(inif) Then
                Try
                    If My.Computer.FileSystem.FileExists(inif) Then
                        ' Moves run oldest first (.prv2 to .prv3, then .prv to .prv2, then the
                        ' file to .prv) so each move lands on a slot already freed. Any failure
                        ' here is ignored and the write still goes ahead.
                        If My.Computer.FileSystem.FileExists(inif + ".prv2") Then My.Computer.FileSystem.MoveFile(inif + ".prv2", inif + ".prv3", True)
                        If My.Computer.FileSystem.FileExists(inif + ".prv") Then My.Computer.FileSystem.MoveFile(inif + ".prv", inif + ".prv2", True)
                        My.Computer.FileSystem.MoveFile(inif, inif + ".prv", True)
                    End If
                Catch ex As Exception
                End Try
            End If
        End If
        ' The writer replaces the file's contents and uses UTF-8 with a byte-order mark.
        Using sw As New StreamWriter(inif, False, System.Text.Encoding.UTF8)
            Try
                sw.Write(MyText)
                ' Flushed here, so a full disk fails inside this Try and not at End Using.
                sw.Flush()
                ' Only a successful write to the main file clears SettingChanged; writing to
                ' another path leaves the flag as it was.
                If inif = IniFilePath Then SettingChanged = False
            Catch ex As Exception
                ' Restoring from backup applies only to the main file, since other targets have no
                ' backups.
                If inif = IniFilePath Then
                    ' On a failed write to the main file, the newest backup is copied back over
                    ' it, once the writer has let go of the file.
                    Try
                        sw.Close()
                    Catch
                    End Try
                    If My.Computer.FileSystem.FileExists(inif + ".prv") Then My.Computer.FileSystem.CopyFile(inif + ".prv", inif, True)
                End If
                ' Reset before the message box so the wait cursor does not stay up during the
                ' dialog.
                Me.Cursor = Cursors.Default
                MyMsgBox(ex.Message, MsgBoxStyle.OkOnly, AppName)
            End Try
        End Using
        ' Also reached after the error path, where the cursor was already reset.
        Me.Cursor = Cursors.Default
    End Sub

End Class
