' Builds a readable summary of one entry in the URL array and handles the main form's
' alert-settings controls. Most handlers copy a control's value into a form-level setting and set
' SettingChanged. A few also show or hide dependent options, or check that the SMTP port and the
' SSL choice agree. The size labels for the alert history and log files are refreshed whenever
' their checkboxes paint, and buttons view or delete those files. Tab headers are drawn in bold on
' each page's own back color.
Option Strict Off
Option Explicit On

Imports Microsoft.Win32
Imports System.IO

Partial Friend Class Form1
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Rebuilds URL(iurl).Summary from the entry's fields, and an empty Adr clears it. Line one is
	''' IDxLabel plus the title, line two is the address when it differs from the title, and line
	''' three gives interval, priority and format. Optional parts are then appended in a fixed
	''' order. Many labels are taken from the captions of CheckSetting and PostProcess controls, so
	''' changing those captions changes the summary text.
	''' </summary>
	Private Sub SetSummary(ByVal iurl As Integer)
		'summary 作成
		With URL(iurl)
			If .Adr = "" Then
				.Summary = ""
			Else
				Dim tt As String = .Title
				' Titles over 85 characters become the first 40, five dots and the last 40, which
				' is exactly 85 characters. For example, a 100-character title keeps characters
				' 0–39 and 60–99.
				If tt.Length > 85 Then tt = tt.Substring(0, 40) & "....." & tt.Substring(tt.Length - 40)
				.Summary = .IDxLabel & tt
				If .Adr <> .Title Then
					.Summary += vbCrLf
					If .Adr.Length > 85 Then
						.Summary += .Adr.Substring(0, 40) & "....." & .Adr.Substring(.Adr.Length - 40)
					Else
						.Summary += .Adr
					End If
				End If
				' The interval number and IntervalUnit are joined with no space between them.
				.Summary &= vbCrLf & My.Resources.Check_Interval & " " & CStr(.Interval) & .IntervalUnit & "   " & My.Resources.Check_Priority & " " & .Priority & "   " & My.Resources.Check_Format & " " & .Format
				'
				If .PauseCheck Then
					Dim ptime As String = ""
					' Each of the seven PauseTime slots is read the same way. Its first character
					' is a day code, which is converted implicitly to Integer under Option Strict
					' Off, so a non-digit throws. Code 0 skips the slot, 1–7 gives an abbreviated
					' weekday counted from Sunday, and 8 gives Everyday. Characters 2–6 and 8–12
					' are the trimmed start and end, so each slot string needs at least 13
					' characters. For example, "2 09:00 17:00" yields the day name for 2 followed
					' by " 09:00-17:00".
					Dim n As Integer = .PauseTime1.Substring(0, 1)
					If n > 0 Then
						If ptime <> "" Then ptime &= ", "
						Select Case n
							Case 1 To 7
								ptime &= WeekdayName(n, True, FirstDayOfWeek.Sunday)
							Case 8
								ptime &= My.Resources.Everyday
						End Select
						ptime &= " " & Trim(.PauseTime1.Substring(2, 5)) & "-" & Trim(.PauseTime1.Substring(8, 5))
					End If
					n = .PauseTime2.Substring(0, 1)
					If n > 0 Then
						' From the second slot on, a comma separates this slot from any earlier
						' non-empty slot.
						If ptime <> "" Then ptime &= ", "
						Select Case n
							Case 1 To 7
								ptime &= WeekdayName(n, True, FirstDayOfWeek.Sunday)
							Case 8
								ptime &= My.Resources.Everyday
						End Select
						ptime &= " " & Trim(.PauseTime2.Substring(2, 5)) & "-" & Trim(.PauseTime2.Substring(8, 5))
					End If
					n = .PauseTime3.Substring(0, 1)
					If n > 0 Then
						If ptime <> "" Then ptime &= ", "
						Select Case n
							Case 1 To 7
								ptime &= WeekdayName(n, True, FirstDayOfWeek.Sunday)
							Case 8
								ptime &= My.Resources.Everyday
						End Select
						ptime &= " " & Trim(.PauseTime3.Substring(2, 5)) & "-" & Trim(.PauseTime3.Substring(8, 5))
					End If
					n = .PauseTime4.Substring(0, 1)
					If n > 0 Then
						If ptime <> "" Then ptime &= ", "
						Select Case n
							Case 1 To 7
								ptime &= WeekdayName(n, True, FirstDayOfWeek.Sunday)
							Case 8
								ptime &= My.Resources.Everyday
						End Select
						ptime &= " " & Trim(.PauseTime4.Substring(2, 5)) & "-" & Trim(.PauseTime4.Substring(8, 5))
					End If
					n = .PauseTime5.Substring(0, 1)
					If n > 0 Then
						If ptime <> "" Then ptime &= ", "
						Select Case n
							Case 1 To 7
								ptime &= WeekdayName(n, True, FirstDayOfWeek.Sunday)
							Case 8
								ptime &= My.Resources.Everyday
						End Select
						ptime &= " " & Trim(.PauseTime5.Substring(2, 5)) & "-" & Trim(.PauseTime5.Substring(8, 5))
					End If
					n = .PauseTime6.Substring(0, 1)
					If n > 0 Then
						If ptime <> "" Then ptime &= ", "
						Select Case n
							Case 1 To 7
								ptime &= WeekdayName(n, True, FirstDayOfWeek.Sunday)
							Case 8
								ptime &= My.Resources.Everyday
						End Select
						ptime &= " " & Trim(.PauseTime6.Substring(2, 5)) & "-" & Trim(.PauseTime6.Substring(8, 5))
					End If
					n = .PauseTime7.Substring(0, 1)
					If n > 0 Then
						If ptime <> "" Then ptime &= ", "
						Select Case n
							Case 1 To 7
								ptime &= WeekdayName(n, True, FirstDayOfWeek.Sunday)
							Case 8
								ptime &= My.Resources.Everyday
						End Select
						ptime &= " " & Trim(.PauseTime7.Substring(2, 5)) & "-" & Trim(.PauseTime7.Substring(8, 5))
					End If
					' The pause part is added only if at least one slot had a nonzero code, and it
					' follows two spaces rather than three.
					If ptime <> "" Then
						.Summary += "  " & My.Resources.Pause_Time & " " & ptime
					End If
				End If
				'
				If .Timeout <> 90 Then
					.Summary &= "   " & My.Resources.Timeout & " " & CStr(.Timeout) & CheckSetting.lblSec.Text
				End If
				If .WaitTime > 0 Then
					.Summary += "   (回復待ち) " & CStr(.WaitTime) & CheckSetting.lblWaitTimeUnit.Text
				End If
				If .AllowScript Then
					.Summary += "   (ｽｸﾘﾌﾟﾄ) 許可"
				End If
				If .NoCache Then
					.Summary += "   (ｷｬｯｼｭ) 不使用"
				End If
				' The percentage region is shown only when it is narrower than the full 0–100
				' range.
				If .RegionTop > 0 Or .RegionBottom < 100 Then
					.Summary += "   " & My.Resources.Check_Region & " " & .RegionTop.ToString() & "-" & .RegionBottom.ToString & "%"
				End If
				If .TopPhrase <> "" Or .BottomPhrase <> "" Then '取得範囲（Opera風）
					' When the percentage region was already added, its label is reused, so
					' Check_Region appears once and the phrase range follows it.
					If Not .Summary.Contains("   " & My.Resources.Check_Region) Then
						.Summary &= "   " & My.Resources.Check_Region
					End If
					.Summary &= " " & .TopPhrase & " ... " & .BottomPhrase & " ["
					If .MinimumRegion Then
						' The bracket shows the minimum or maximum option caption, depending on
						' MinimumRegion.
						.Summary &= CheckSetting.rbMin.Text
					Else
						.Summary &= CheckSetting.rbMax.Text
					End If
					.Summary &= "]"
				End If
				' Order, post-processing flags, replacements and value conditions are all shown
				' only when Target is non-empty, even if those fields are set.
				If .Target <> "" Then '取得範囲（ソースコード）
					.Summary += "   " & My.Resources.Check_Extract & " " & .Target
					If .TargetOrder > 1 Then
						.Summary += "; " & CheckSetting.lblTargetOrder.Text & " " & CStr(.TargetOrder)
					End If
					If .DelCrLf Then
						' Words are removed from the checkbox captions so the summary reads
						' shorter.
						.Summary += "; " & PostProcess.chkDelCrLf.Text.Replace("コードの", "")
					End If
					If .DelTab Then
						.Summary += "; " & PostProcess.chkDelTab.Text.Replace("コードの", "")
					End If
					If .DelTag Then
						.Summary += "; " & PostProcess.chkDelTag.Text.Replace("HTML", "").Replace("の", "")
					End If
					If .DelBlank Then
						.Summary += "; " & PostProcess.chkDelBlank.Text.Replace("の", "")
					End If
					' A replacement pair appears only when its source text is non-empty; an empty
					' target shows as "from --> ".
					If .RepFrom1 <> "" Then
						.Summary &= "; " & .RepFrom1 & " --> " & .RepTo1
					End If
					If .RepFrom2 <> "" Then
						.Summary &= "; " & .RepFrom2 & " --> " & .RepTo2
					End If
					If .RepFrom3 <> "" Then
						.Summary &= "; " & .RepFrom3 & " --> " & .RepTo3
					End If
					If .RepFrom4 <> "" Then
						.Summary &= "; " & .RepFrom4 & " --> " & .RepTo4
					End If
					If .RepFrom5 <> "" Then
						.Summary &= "; " & .RepFrom5 & " --> " & .RepTo5
					End If
					Dim v As String = ""
					If .ChkUp Then v &= " " & CheckSetting.chkUp.Text
					If .ChkDown Then v &= " " & CheckSetting.chkDown.Text
					' Equal, higher and lower conditions need both the checkbox and a non-empty
					' value, while up and down need only the checkbox.
					If .ChkEqual And .ValEqual <> "" Then v &= " " & CheckSetting.chkEqual.Text & .ValEqual
					If .ChkHigher And .ValHigher <> "" Then v &= " " & CheckSetting.chkHigher.Text & .ValHigher
					If .ChkLower And .ValLower <> "" Then v &= " " & CheckSetting.chkLower.Text & .ValLower
					If v <> "" Then
						.Summary &= "   " & My.Resources.Check_Value & v
					End If
				End If
				' The authentication marker appears only when both the user name and the password
				' are set.
				If .UserName <> "" And .Password <> "" Then
					.Summary += "   [" & CheckSetting.btnAuthen.Text & "]"
				End If
				If .OptMail <> "" Or .OptMsg <> "" Then
					If .OptMail <> "" Then .Summary += " (追加メール)"
					If .OptMsg <> "" Then .Summary += " (追加コメント)"
				End If
				' The no-check marker always goes last, on its own line.
				If .NoCheck Then .Summary += vbCrLf & "[" & My.Resources.No_Check & "]"
			End If
		End With
	End Sub

	Private Sub chkWinStartup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkWinStartup.CheckedChanged

		' Under HKCU Run, checking writes a value named ProductName holding the executable path
		' plus /fromStartup, so Windows starts the program at logon with that argument. Unchecking
		' removes the value, and passing False means a missing value raises no error.
		Dim regkey As RegistryKey = Registry.CurrentUser
		Dim reg As RegistryKey = regkey.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
		With chkWinStartup
			If .Checked Then
				reg.SetValue(ProductName, Application.ExecutablePath & " /fromStartup", RegistryValueKind.String)
			Else
				reg.DeleteValue(ProductName, False)
			End If
		End With
		reg.Close()
		SettingChanged = True

	End Sub

	Private Sub chkVersionUp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVersionUp.CheckedChanged
		CheckVersionUp = chkVersionUp.Checked
		SettingChanged = True
	End Sub

	Private Sub chkSaveMemory_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSaveMemory.CheckedChanged
		SaveMemory = chkSaveMemory.Checked
		SettingChanged = True
	End Sub

	Private Sub chkSaveMht_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSaveMht.CheckedChanged
        SaveMht = chkSaveMht.Checked
        SettingChanged = True
    End Sub

	''' <summary>
	''' The topmost, chime, wait-for-sound and open-page options matter only for pop-up alerts, so
	''' they are visible only while pop-ups are enabled.
	''' </summary>
	Private Sub chkByPopup_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkByPopup.CheckedChanged
		ByPopup = chkByPopup.Checked
		SettingChanged = True
		If ByPopup Then
			chkTopMost.Visible = True
			chkChime.Visible = True
			chkWaitSoundComplete.Visible = True
			chkOpenWebPage.Visible = True
		Else
			chkTopMost.Visible = False
			chkChime.Visible = False
			chkWaitSoundComplete.Visible = False
			chkOpenWebPage.Visible = False
		End If
	End Sub

	Private Sub chkTopMost_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTopMost.CheckedChanged
        PopTopMost = chkTopMost.Checked
        SettingChanged = True
    End Sub

	Private Sub chkSkipErr_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSkipErr.CheckedChanged
		SkipErr = chkSkipErr.Checked
        SettingChanged = True
    End Sub

	Private Sub chkChime_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkChime.CheckedChanged
        Chime = chkChime.Checked
        SettingChanged = True
    End Sub

	Private Sub chkWaitSoundComplete_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkWaitSoundComplete.CheckedChanged
        WaitSoundComplete = chkWaitSoundComplete.Checked
        SettingChanged = True
    End Sub

	Private Sub btnFormat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnFormat.Click

		' The MessageFormat dialog is filled with the current header, body, subject, font size and
		' link option. Nothing is read back here after it closes.
		Dim f As New MessageFormat
		f.txtMessageHeader.Text = MsgHeader
		f.txtMessageHeader.SelectionStart = 0
		f.txtMessageBody.Text = MsgBody
		f.txtMailSubject.Text = MailSbj
		f.udFontSize.Value = MsgFontSize
		f.chkLinkOldPage.Checked = LinkOldPage
		f.ShowDialog(Me)
		f.Dispose()

	End Sub

	Private Sub btnSetSound_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSetSound.Click
		' The Sound dialog opens with the default sound and volume.
		Dim f As New Sound
		f.txtSound.Text = DefaultSound
		f.udVolume.Value = DefaultVolume
		f.btnOK.Tag = ""
		f.ShowDialog(Me)
		f.Dispose()
	End Sub

	Private Sub chkOpenWebPage_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkOpenWebPage.CheckedChanged
        OpenWebPage = chkOpenWebPage.Checked
        SettingChanged = True
    End Sub

	Private Sub chkByMail_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkByMail.CheckedChanged
        ByMail = chkByMail.Checked
        SettingChanged = True
    End Sub

	Private Sub txtMailTo_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMailTo.TextChanged
		' Semicolons become commas, so the stored recipient list is comma-separated whichever
		' separator the user typed.
		MailTo = Trim(txtMailTo.Text).Replace(";", ",")
		SettingChanged = True
	End Sub

	Private Sub txtMailFrom_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMailFrom.TextChanged
		MailFrom = Trim(txtMailFrom.Text)
		SettingChanged = True
	End Sub

	Private Sub txtSmtpServer_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSmtpServer.TextChanged
		SmtpServer = Trim(txtSmtpServer.Text)
		SettingChanged = True
	End Sub

	Private Sub txtSmtpUserName_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSmtpUserName.TextChanged
		SmtpUserName = Trim(txtSmtpUserName.Text)
		SettingChanged = True
	End Sub

	Private Sub txtSmtpPassword_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSmtpPassword.TextChanged
		SmtpPassword = Trim(txtSmtpPassword.Text)
		SettingChanged = True
	End Sub

	''' <summary>
	''' Only the display of the password changes here: NullChar shows plain text and '*' masks it.
	''' No setting is marked as changed.
	''' </summary>
	Private Sub chkDisplay_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDisplay.CheckedChanged
		If chkDisplay.Checked Then
			txtSmtpPassword.PasswordChar = ControlChars.NullChar
		Else
			txtSmtpPassword.PasswordChar = "*"c
		End If
	End Sub

	Private Sub cmbServerPort_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbServerPort.TextChanged
		' SettingChanged is set even when the box is empty, but empty text leaves ServerPort
		' unchanged.
		SettingChanged = True
		' SMTPサーバーポート
		If cmbServerPort.Text = "" Then
			Exit Sub
		End If
		Try
			ServerPort = Integer.Parse(cmbServerPort.Text)
		Catch ex As Exception
			' Text that does not parse falls back to port 25.
			ServerPort = 25
		End Try
		' Writing the parsed number back normalises the text, for example "0587" to "587" and
		' "abc" to "25". This raises TextChanged once more with text that is then stable.
		cmbServerPort.Text = ServerPort.ToString
		' Port 25 clears SSL and ports 465 and 587 set it; any other port leaves the checkbox as
		' it was.
		If ServerPort = 25 Then
			chkUseSSL.Checked = False
		ElseIf ServerPort = 465 Or ServerPort = 587 Then
			chkUseSSL.Checked = True
		End If
	End Sub

	Private Sub cmbServerPort_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbServerPort.LostFocus
		'SSL検査
		If (ServerPort = 465 Or ServerPort = 587) And Not chkUseSSL.Checked Then
			MyMsgBox(My.Resources.Port_Check, , AppName)
		ElseIf ServerPort <> 465 And ServerPort <> 587 And chkUseSSL.Checked Then
			MyMsgBox(My.Resources.Port_Uncheck, , AppName)
		End If
	End Sub

	Private Sub chkUseSSL_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkUseSSL.CheckedChanged
		UseSSL = chkUseSSL.Checked
		SettingChanged = True
	End Sub

	Private Sub cmbCharSet_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbCharSet.SelectedIndexChanged
		CharSet = cmbCharSet.Text
		SettingChanged = True
	End Sub

	Private Sub chkAlertHistory_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAlertHistory.CheckedChanged
		AlertHistory = chkAlertHistory.Checked
		SettingChanged = True
	End Sub

	Private Sub chkAlertHistory_Paint(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles chkAlertHistory.Paint
		If File.Exists(AlertHistoryFile) Then
			Dim fi As New FileInfo(AlertHistoryFile)
			' The size is bytes/1024 in KB, and above 1000 KB it is divided by 1000 for MB. For
			' example, 2,560,000 bytes gives 2500 KB and is shown as "2.50 MB". From 1 to 1000 KB
			' it is a rounded whole number with separators, and below 1 KB it has two decimals. A
			' zero-length file keeps the label's previous text.
			Dim size As Single = fi.Length / 1024
			If size > 1000 Then
				size /= 1000
				lblAlertHistorySize.Text = size.ToString("0.00") & " MB"
			ElseIf size >= 1 Then
				lblAlertHistorySize.Text = CInt(size).ToString("#,0") & " KB"
			ElseIf size > 0 Then
				lblAlertHistorySize.Text = size.ToString("0.00") & " KB"
			End If
			lblAlertHistorySize.Visible = True
		Else
			lblAlertHistorySize.Visible = False
		End If
	End Sub

	Private Sub btnShowAlertHistory_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnShowAlertHistory.Click
		If File.Exists(AlertHistoryFile) Then
			' The file is loaded as RTF into DispAlertHistory. If the content is not valid RTF,
			' the exception message is shown and the window stays hidden.
			Dim historyRtf As String = File.ReadAllText(AlertHistoryFile)
			With DispAlertHistory
				Try
					.RichTextBox1.Rtf = historyRtf
					.Show()
				Catch ex As Exception
					MyMsgBox(ex.Message, , AppName)
				End Try
			End With
		End If
	End Sub

	Private Sub btnClearAlertHistory_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClearAlertHistory.Click
		If File.Exists(AlertHistoryFile) Then
			If MyMsgBox(My.Resources.Delete_History, vbOKCancel, AppName) = vbOK Then
				Try
					File.Delete(AlertHistoryFile)
					lblAlertHistorySize.Visible = False
				Catch ex As Exception
					MyMsgBox(ex.Message, , AppName)
				End Try
				' The second prompt, which removes every WebPage*.txt in AppDataDir, is asked even
				' if deleting the history file failed. An error partway through stops the
				' remaining deletions.
				If MyMsgBox("個々のwebページの更新履歴も全て削除しますか", vbYesNo, AppName) = vbYes Then
					Try
						For Each name As String In IO.Directory.EnumerateFiles(AppDataDir, "WebPage*.txt")
							File.Delete(name)
						Next
					Catch ex As Exception
						MyMsgBox(ex.Message, , AppName)
					End Try
				End If
			End If
		End If
	End Sub

	Private Sub chkLog_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkLog.CheckedChanged
		CheckLog = chkLog.Checked
		SettingChanged = True
	End Sub

	Private Sub chkLog_Paint(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles chkLog.Paint
		If File.Exists(LogFilePath) Then
			Dim fi As New FileInfo(LogFilePath)
			' This uses the same size formatting as the alert-history label, applied to
			' LogFilePath.
			Dim size As Single = fi.Length / 1024
			If size > 1000 Then
				size /= 1000
				lblLogSize.Text = size.ToString("0.00") & " MB"
			ElseIf size >= 1 Then
				lblLogSize.Text = CInt(size).ToString("#,0") & " KB"
			ElseIf size > 0 Then
				lblLogSize.Text = size.ToString("0.00") & " KB"
			End If
			lblLogSize.Visible = True
		Else
			lblLogSize.Visible = False
		End If
	End Sub

	Private Sub btnShowLog_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnShowLog.Click
		If File.Exists(LogFilePath) Then
			Try
				' The log opens in whatever program the shell associates with its file type.
				Process.Start(LogFilePath)
			Catch ex As Exception
				MyMsgBox(ex.Message, , AppName)
			End Try
		End If
	End Sub

	Private Sub btnClearLog_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClearLog.Click
		If File.Exists(LogFilePath) Then
			If MyMsgBox(My.Resources.Delete_Log, vbOKCancel, AppName) = vbOK Then
				Try
					File.Delete(LogFilePath)
					' Along with the size label, lblTip is hidden after the log is deleted.
					lblTip.Visible = False
					lblLogSize.Visible = False
				Catch ex As Exception
					MyMsgBox(ex.Message, , AppName)
				End Try
			End If
		End If
	End Sub

	Private Sub TabControl1_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles TabControl1.DrawItem
		With TabControl1
			'設定
			Dim rec As Rectangle = e.Bounds
			'背景色を塗る
			Dim b As New SolidBrush(.TabPages(e.Index).BackColor)
			' Each tab header is filled with its page's back color, then the page text is centered
			' in bold in the system control-text color.
			e.Graphics.FillRectangle(b, rec)
			'テキストを描画
			Dim s As String = .TabPages(e.Index).Text
			Dim f As New Font(e.Font.Name, e.Font.Size, FontStyle.Bold)
			Dim textBrush As New SolidBrush(System.Drawing.SystemColors.ControlText)
			Dim sf As New StringFormat()
			sf.Alignment = StringAlignment.Center
			sf.LineAlignment = StringAlignment.Center
			e.Graphics.DrawString(s, f, textBrush, e.Bounds, sf)
			' The brushes, font and string format are created on every draw and disposed here.
			b.Dispose() : f.Dispose() : textBrush.Dispose() : sf.Dispose()
		End With
	End Sub

End Class
