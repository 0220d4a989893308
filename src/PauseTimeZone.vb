''' <summary>
''' A dialog for editing seven weekly pause slots held in URL(0), plus its ResetAfterPause flag. On
''' load it fills the day, hour and minute combo boxes and splits each stored PauseTimeN string into
''' those boxes. OK rebuilds the strings from the boxes and checks every slot with a day chosen
''' against TimeCompare. It then writes them back to URL(0) in a single assignment. Cancel and Clear
''' leave URL(0) alone, and the To-hour handlers tie hour 24 to minute 00.
''' </summary>
Public Class PauseTimeZone
    Private Sub PauseTimeZone_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The item lists must be filled before the stored strings are applied, because the day
        ' boxes are set by SelectedIndex, which must fall inside the list.
        Dim i As Integer, DayStr(8), JHourStr(23), JMinutesStr(59), JHour24Str(24) As String

        For i = 0 To 8
            Select Case i
                Case 0
                    ' Index 0 is the blank entry, and btnOK treats a slot with this day as
                    ' switched off. The day is saved as the index itself, so positions 0 to 8 in
                    ' this array are the stored codes.
                    DayStr(i) = ""
                Case 1 To 7
                    ' Indexes 1 to 7 take the name WeekdayName gives for that number. That name is
                    ' what code 1 to 7 shows in the box.
                    DayStr(i) = WeekdayName(i)
                Case 8
                    ' Index 8 is the last code, shown with the Everyday resource text. Every code
                    ' from 0 to 8 is one digit, so the saved string keeps its fixed layout.
                    DayStr(i) = My.Resources.Everyday
            End Select
        Next
        cmbDay1.Items.AddRange(DayStr)
        cmbDay2.Items.AddRange(DayStr)
        cmbDay3.Items.AddRange(DayStr)
        cmbDay4.Items.AddRange(DayStr)
        cmbDay5.Items.AddRange(DayStr)
        cmbDay6.Items.AddRange(DayStr)
        cmbDay7.Items.AddRange(DayStr)

        For i = 0 To 23
            ' The "{0,2}" format pads to width two with a leading space, so 9 becomes " 9". The
            ' stored strings hold the same padded form, so setting Text below finds the same item.
            JHourStr(i) = String.Format("{0,2}", i)
        Next
        cmbFromHour1.Items.AddRange(JHourStr)
        cmbFromHour2.Items.AddRange(JHourStr)
        cmbFromHour3.Items.AddRange(JHourStr)
        cmbFromHour4.Items.AddRange(JHourStr)
        cmbFromHour5.Items.AddRange(JHourStr)
        cmbFromHour6.Items.AddRange(JHourStr)
        cmbFromHour7.Items.AddRange(JHourStr)

        ' End hours run one past the start list, to 24, so a slot can end at midnight. The To-hour
        ' handlers only allow 24 with minute 00.
        For i = 0 To 24
            JHour24Str(i) = String.Format("{0,2}", i)
        Next
        cmbToHour1.Items.AddRange(JHour24Str)
        cmbToHour2.Items.AddRange(JHour24Str)
        cmbToHour3.Items.AddRange(JHour24Str)
        cmbToHour4.Items.AddRange(JHour24Str)
        cmbToHour5.Items.AddRange(JHour24Str)
        cmbToHour6.Items.AddRange(JHour24Str)
        cmbToHour7.Items.AddRange(JHour24Str)

        For i = 0 To 59
            ' Minutes use zero padding ("05"), not the space padding of the hour lists.
            JMinutesStr(i) = i.ToString("00")
        Next
        cmbFromMin1.Items.AddRange(JMinutesStr)
        cmbFromMin2.Items.AddRange(JMinutesStr)
        cmbFromMin3.Items.AddRange(JMinutesStr)
        cmbFromMin4.Items.AddRange(JMinutesStr)
        cmbFromMin5.Items.AddRange(JMinutesStr)
        cmbFromMin6.Items.AddRange(JMinutesStr)
        cmbFromMin7.Items.AddRange(JMinutesStr)
        cmbToMin1.Items.AddRange(JMinutesStr)
        cmbToMin2.Items.AddRange(JMinutesStr)
        cmbToMin3.Items.AddRange(JMinutesStr)
        cmbToMin4.Items.AddRange(JMinutesStr)
        cmbToMin5.Items.AddRange(JMinutesStr)
        cmbToMin6.Items.AddRange(JMinutesStr)
        cmbToMin7.Items.AddRange(JMinutesStr)

        ' Each PauseTimeN is split by fixed position, using the layout btnOK writes: "D HH:MM
        ' HH:MM". For example, "2  9:30 17:00" gives day 2, from " 9" and "30", to "17" and "00".
        ' A string shorter than 13 characters makes Substring throw, and a non-digit first
        ' character makes Integer.Parse throw.
        With URL(0)
            cmbDay1.SelectedIndex = Integer.Parse(.PauseTime1.Substring(0, 1))
            cmbFromHour1.Text = .PauseTime1.Substring(2, 2)
            cmbFromMin1.Text = .PauseTime1.Substring(5, 2)
            cmbToHour1.Text = .PauseTime1.Substring(8, 2)
            cmbToMin1.Text = .PauseTime1.Substring(11, 2)
            cmbDay2.SelectedIndex = Integer.Parse(.PauseTime2.Substring(0, 1))
            cmbFromHour2.Text = .PauseTime2.Substring(2, 2)
            cmbFromMin2.Text = .PauseTime2.Substring(5, 2)
            cmbToHour2.Text = .PauseTime2.Substring(8, 2)
            cmbToMin2.Text = .PauseTime2.Substring(11, 2)
            cmbDay3.SelectedIndex = Integer.Parse(.PauseTime3.Substring(0, 1))
            cmbFromHour3.Text = .PauseTime3.Substring(2, 2)
            cmbFromMin3.Text = .PauseTime3.Substring(5, 2)
            cmbToHour3.Text = .PauseTime3.Substring(8, 2)
            cmbToMin3.Text = .PauseTime3.Substring(11, 2)
            cmbDay4.SelectedIndex = Integer.Parse(.PauseTime4.Substring(0, 1))
            cmbFromHour4.Text = .PauseTime4.Substring(2, 2)
            cmbFromMin4.Text = .PauseTime4.Substring(5, 2)
            cmbToHour4.Text = .PauseTime4.Substring(8, 2)
            cmbToMin4.Text = .PauseTime4.Substring(11, 2)
            cmbDay5.SelectedIndex = Integer.Parse(.PauseTime5.Substring(0, 1))
            cmbFromHour5.Text = .PauseTime5.Substring(2, 2)
            cmbFromMin5.Text = .PauseTime5.Substring(5, 2)
            cmbToHour5.Text = .PauseTime5.Substring(8, 2)
            cmbToMin5.Text = .PauseTime5.Substring(11, 2)
            cmbDay6.SelectedIndex = Integer.Parse(.PauseTime6.Substring(0, 1))
            cmbFromHour6.Text = .PauseTime6.Substring(2, 2)
            cmbFromMin6.Text = .PauseTime6.Substring(5, 2)
            cmbToHour6.Text = .PauseTime6.Substring(8, 2)
            cmbToMin6.Text = .PauseTime6.Substring(11, 2)
            cmbDay7.SelectedIndex = Integer.Parse(.PauseTime7.Substring(0, 1))
            cmbFromHour7.Text = .PauseTime7.Substring(2, 2)
            cmbFromMin7.Text = .PauseTime7.Substring(5, 2)
            cmbToHour7.Text = .PauseTime7.Substring(8, 2)
            cmbToMin7.Text = .PauseTime7.Substring(11, 2)
            ' The flag is loaded with the slots and saved by btnOK together with them.
            chkResetAfterPause.Checked = .ResetAfterPause
        End With
    End Sub

    ''' <summary>
    ''' The seven slots are handled in order, and the first slot that fails ends the handler with
    ''' its number in the message. Slots with no day chosen are not checked, but their times are
    ''' still saved, so switching a day back on brings back the old range.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim timeFrom, timeTo As String
        ' The slots are checked on a copy, so a refused slot leaves URL(0) as it was.
        Dim Edit As URLInfo = URL(0)

        ' PauseCheck ends up True only if at least one slot with a day chosen passes the check. If
        ' all seven days are blank, it stays False.
        Edit.PauseCheck = False
        timeFrom = cmbFromHour1.Text & ":" & cmbFromMin1.Text
        timeTo = cmbToHour1.Text & ":" & cmbToMin1.Text
        ' The check receives strings such as " 9:30" and "24:00", with the hour padded by a space
        ' as in the combo lists.
        If cmbDay1.SelectedIndex > 0 Then
            ' A slot is accepted only when TimeCompare returns -1 or less. Otherwise the slot
            ' number and its range are shown and the dialog stays open.
            If TimeCompare(timeFrom, timeTo) > -1 Then
                MyMsgBox(My.Resources.TimeZone_Error & vbCrLf & "(1) " & timeFrom & "-" & timeTo, MsgBoxStyle.OkOnly, "")
                Return
            Else : Edit.PauseCheck = True
            End If
        End If
        ' This rebuilds the layout the Load handler splits by position. The index is one digit,
        ' and each time is five characters because of the padded hour and minute lists, so the
        ' fields land at 0, 2, 5, 8 and 11.
        Edit.PauseTime1 = cmbDay1.SelectedIndex.ToString & " " & timeFrom & " " & timeTo

        timeFrom = cmbFromHour2.Text & ":" & cmbFromMin2.Text
        timeTo = cmbToHour2.Text & ":" & cmbToMin2.Text
        If cmbDay2.SelectedIndex > 0 Then
            If TimeCompare(timeFrom, timeTo) > -1 Then
                MyMsgBox(My.Resources.TimeZone_Error & vbCrLf & "(2) " & timeFrom & "-" & timeTo, MsgBoxStyle.OkOnly, "")
                Return
            Else : Edit.PauseCheck = True
            End If
        End If
        Edit.PauseTime2 = cmbDay2.SelectedIndex.ToString & " " & timeFrom & " " & timeTo

        timeFrom = cmbFromHour3.Text & ":" & cmbFromMin3.Text
        timeTo = cmbToHour3.Text & ":" & cmbToMin3.Text
        If cmbDay3.SelectedIndex > 0 Then
            If TimeCompare(timeFrom, timeTo) > -1 Then
                MyMsgBox(My.Resources.TimeZone_Error & vbCrLf & "(3) " & timeFrom & "-" & timeTo, MsgBoxStyle.OkOnly, "")
                Return
            Else : Edit.PauseCheck = True
            End If
        End If
        Edit.PauseTime3 = cmbDay3.SelectedIndex.ToString & " " & timeFrom & " " & timeTo

        timeFrom = cmbFromHour4.Text & ":" & cmbFromMin4.Text
        timeTo = cmbToHour4.Text & ":" & cmbToMin4.Text
        If cmbDay4.SelectedIndex > 0 Then
            If TimeCompare(timeFrom, timeTo) > -1 Then
                MyMsgBox(My.Resources.TimeZone_Error & vbCrLf & "(4) " & timeFrom & "-" & timeTo, MsgBoxStyle.OkOnly, "")
                Return
            Else : Edit.PauseCheck = True
            End If
        End If
        Edit.PauseTime4 = cmbDay4.SelectedIndex.ToString & " " & timeFrom & " " & timeTo

        timeFrom = cmbFromHour5.Text & ":" & cmbFromMin5.Text
        timeTo = cmbToHour5.Text & ":" & cmbToMin5.Text
        If cmbDay5.SelectedIndex > 0 Then
            If TimeCompare(timeFrom, timeTo) > -1 Then
                MyMsgBox(My.Resources.TimeZone_Error & vbCrLf & "(5) " & timeFrom & "-" & timeTo, MsgBoxStyle.OkOnly, "")
                Return
            Else : Edit.PauseCheck = True
            End If
        End If
        Edit.PauseTime5 = cmbDay5.SelectedIndex.ToString & " " & timeFrom & " " & timeTo

        timeFrom = cmbFromHour6.Text & ":" & cmbFromMin6.Text
        timeTo = cmbToHour6.Text & ":" & cmbToMin6.Text
        If cmbDay6.SelectedIndex > 0 Then
            If TimeCompare(timeFrom, timeTo) > -1 Then
                MyMsgBox(My.Resources.TimeZone_Error & vbCrLf & "(6) " & timeFrom & "-" & timeTo, MsgBoxStyle.OkOnly, "")
                Return
            Else : Edit.PauseCheck = True
            End If
        End If
        Edit.PauseTime6 = cmbDay6.SelectedIndex.ToString & " " & timeFrom & " " & timeTo

        timeFrom = cmbFromHour7.Text & ":" & cmbFromMin7.Text
        timeTo = cmbToHour7.Text & ":" & cmbToMin7.Text
        If cmbDay7.SelectedIndex > 0 Then
            If TimeCompare(timeFrom, timeTo) > -1 Then
                MyMsgBox(My.Resources.TimeZone_Error & vbCrLf & "(7) " & timeFrom & "-" & timeTo, MsgBoxStyle.OkOnly, "")
                Return
            Else : Edit.PauseCheck = True
            End If
        End If
        Edit.PauseTime7 = cmbDay7.SelectedIndex.ToString & " " & timeFrom & " " & timeTo

        Edit.ResetAfterPause = chkResetAfterPause.Checked
        ' URL(0) is replaced only here, after all seven slots have passed. Any earlier Return
        ' leaves the stored settings as they were.
        URL(0) = Edit
        ' The form is disposed right after closing, so each opening of this dialog needs a new
        ' instance.
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Edits in the boxes are dropped, and URL(0) keeps what Load read from it.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        ' Only the boxes are reset, to day 0 (off) and " 0"/"00" times in the same forms as the
        ' list items. chkResetAfterPause is not touched, and nothing is saved until OK.
        Dim ans = MyMsgBox(My.Resources.Clear_All, MsgBoxStyle.OkCancel, "")
        If ans = MsgBoxResult.Ok Then
            cmbDay1.SelectedIndex = 0 : cmbFromHour1.Text = " 0" : cmbFromMin1.Text = "00" : cmbToHour1.Text = " 0" : cmbToMin1.Text = "00"
            cmbDay2.SelectedIndex = 0 : cmbFromHour2.Text = " 0" : cmbFromMin2.Text = "00" : cmbToHour2.Text = " 0" : cmbToMin2.Text = "00"
            cmbDay3.SelectedIndex = 0 : cmbFromHour3.Text = " 0" : cmbFromMin3.Text = "00" : cmbToHour3.Text = " 0" : cmbToMin3.Text = "00"
            cmbDay4.SelectedIndex = 0 : cmbFromHour4.Text = " 0" : cmbFromMin4.Text = "00" : cmbToHour4.Text = " 0" : cmbToMin4.Text = "00"
            cmbDay5.SelectedIndex = 0 : cmbFromHour5.Text = " 0" : cmbFromMin5.Text = "00" : cmbToHour5.Text = " 0" : cmbToMin5.Text = "00"
            cmbDay6.SelectedIndex = 0 : cmbFromHour6.Text = " 0" : cmbFromMin6.Text = "00" : cmbToHour6.Text = " 0" : cmbToMin6.Text = "00"
            cmbDay7.SelectedIndex = 0 : cmbFromHour7.Text = " 0" : cmbFromMin7.Text = "00" : cmbToHour7.Text = " 0" : cmbToMin7.Text = "00"
        End If
    End Sub

    ''' <summary>
    ''' Text is compared with "24", the unpadded form that "{0,2}" gives for 24. Choosing it forces
    ''' the end minute to "00" and locks it, so the latest end is 24:00. Any other hour unlocks the
    ''' minute box and keeps its value.
    ''' </summary>
    Private Sub cmbToHour1_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbToHour1.SelectedValueChanged
        If cmbToHour1.Text = "24" Then
            cmbToMin1.Text = "00"
            cmbToMin1.Enabled = False
        Else : cmbToMin1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Same rule as slot 1, for slot 2's end time.
    ''' </summary>
    Private Sub cmbToHour2_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbToHour2.SelectedValueChanged
        If cmbToHour2.Text = "24" Then
            cmbToMin2.Text = "00"
            cmbToMin2.Enabled = False
        Else : cmbToMin2.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Same rule as slot 1, for slot 3's end time.
    ''' </summary>
    Private Sub cmbToHour3_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbToHour3.SelectedValueChanged
        If cmbToHour3.Text = "24" Then
            cmbToMin3.Text = "00"
            cmbToMin3.Enabled = False
        Else : cmbToMin3.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Same rule as slot 1, for slot 4's end time.
    ''' </summary>
    Private Sub cmbToHour4_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbToHour4.SelectedValueChanged
        If cmbToHour4.Text = "24" Then
            cmbToMin4.Text = "00"
            cmbToMin4.Enabled = False
        Else : cmbToMin4.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Same rule as slot 1, for slot 5's end time.
    ''' </summary>
    Private Sub cmbToHour5_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbToHour5.SelectedValueChanged
        If cmbToHour5.Text = "24" Then
            cmbToMin5.Text = "00"
            cmbToMin5.Enabled = False
        Else : cmbToMin5.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Same rule as slot 1, for slot 6's end time.
    ''' </summary>
    Private Sub cmbToHour6_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbToHour6.SelectedValueChanged
        If cmbToHour6.Text = "24" Then
            cmbToMin6.Text = "00"
            cmbToMin6.Enabled = False
        Else : cmbToMin6.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Same rule as slot 1, for slot 7's end time. Clear sets the end hour to " 0", which unlocks
    ''' the minute box again if this event runs.
    ''' </summary>
    Private Sub cmbToHour7_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbToHour7.SelectedValueChanged
        If cmbToHour7.Text = "24" Then
            cmbToMin7.Text = "00"
            cmbToMin7.Enabled = False
        Else : cmbToMin7.Enabled = True
        End If
    End Sub
End Class
