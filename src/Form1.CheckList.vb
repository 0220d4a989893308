' Manages the form's list of monitored web addresses and reads ini-style settings text. The list
' is owner-drawn and mirrors a 1-based URL array, so list row i is URL(i + 1). Selection changes
' keep URLIndex on the chosen entry and enable the matching buttons. The right-click menu and
' button handlers then act on URLIndex, so a row must be selected before they run. Adding or
' editing shows the CheckSetting dialog and then reads the shared UrlInputMode field. After that,
' ID labels and summaries of every later entry are renumbered and their list rows are rebuilt from
' the first line of each summary.
Imports System.Threading

Partial Class Form1
    Inherits System.Windows.Forms.Form

    Public ToolTip1 As ToolTip
    ''' <summary>
    ''' When greater than zero, deleted entries can still be restored. Delete stays enabled with
    ''' nothing selected while its caption is Undo, and selecting a single entry removes the backup
    ''' files and resets this to 0.
    ''' </summary>
    Private NUrlBk As Integer
    ''' <summary>
    ''' When not empty, every row whose text contains this string, ignoring case, is drawn in bold
    ''' orange by lstCheck_DrawItem.
    ''' </summary>
    Private FindStr As String


    ''' <summary>
    ''' Returns the whole file as text, or "" on any exception, since errors are swallowed. The
    ''' first three bytes choose the encoding: a UTF-8 BOM selects UTF8, and anything else selects
    ''' the current culture's ANSI code page.
    ''' </summary>
    Private Function ReadIniFile(inipath As String) As String 'iniファイルのすべての設定情報をreturn
        Dim result As String = ""
        Dim fcode As System.Text.Encoding = System.Text.Encoding.Default
        Dim bom() As Byte = {&HEF, &HBB, &HBF}
        Dim fs As IO.FileStream = Nothing
        Dim sr As IO.StreamReader = Nothing
        Try
            fs = New System.IO.FileStream(inipath, IO.FileMode.Open, IO.FileAccess.Read)
            ' Files of 3 bytes or fewer skip the check and are read with Encoding.Default.
            If fs.Length > 3 Then
                Dim head(2) As Byte
                fs.Read(head, 0, 3)
                If (head(0) = bom(0) And head(1) = bom(1) And head(2) = bom(2)) Then
                    fcode = System.Text.Encoding.UTF8
                Else
                    fcode = System.Text.Encoding.GetEncoding(Thread.CurrentThread.CurrentCulture.TextInfo.ANSICodePage)
                End If
            End If
            ' The file is reopened by path while fs is still open, because fs was only used to
            ' sniff the header. StreamReader also detects the BOM, so the preamble does not appear
            ' in result.
            sr = New System.IO.StreamReader(inipath, fcode)
            result = sr.ReadToEnd()

        Catch ex As Exception
        Finally
            If fs IsNot Nothing Then fs.Dispose()
            If sr IsNot Nothing Then sr.Dispose()
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Returns the body of "[section]" and removes that body from iniStr, which is passed ByRef, so
    ''' later lookups on the rest cannot see it. Example: with "[A]" CRLF "x=1" CRLF "[B]" CRLF
    ''' "y=2", bodyStart is 5 and bodyEnd is 8, so the result is "x=1" and iniStr becomes "[B]" CRLF
    ''' "y=2".
    ''' </summary>
    Private Function ReadIniSection(ByRef iniStr As String, section As String) As String 'return section string, cut iniStr
        Dim bodyStart, bodyEnd, pos As Integer
        Dim Result As String = ""

        ' The header must be followed by CRLF, and the search is case-sensitive. A header at the
        ' very end of the text without a line break is not found.
        pos = iniStr.IndexOf("[" & section & "]" & vbCrLf)
        If pos > -1 Then
            ' Skips the header and its line break: "[" + "]" + CRLF is 4 characters. For "[Main]"
            ' + CRLF at pos 0, bodyStart = 0 + 4 + 4 = 8.
            bodyStart = pos + section.Length + 4
            bodyEnd = iniStr.IndexOf(vbCrLf & "[", bodyStart)
            If bodyEnd = -1 Then bodyEnd = iniStr.Length
            ' An empty body, meaning the next "[" follows at once, returns "" and leaves iniStr
            ' unchanged.
            If bodyEnd > bodyStart Then
                Result = iniStr.Substring(bodyStart, bodyEnd - bodyStart)
                Dim s As String
                ' A header at position 0 is dropped along with its body. Elsewhere, the text up to
                ' and including the header is kept.
                If pos = 0 Then
                    s = ""
                Else
                    s = iniStr.Substring(0, bodyStart)
                End If
                ' Skipping bodyEnd + 2 drops the CRLF that precedes the next "[". When bodyEnd is
                ' the end of the text, nothing is appended.
                If (bodyEnd + 1) < iniStr.Length Then s = s & iniStr.Substring(bodyEnd + 2)
                iniStr = s
            End If
        End If
        Return Result
    End Function

    ''' <summary>
    ''' Returns the trimmed value after the first "keyname=" found anywhere in s, not only at a line
    ''' start. Example: with "Interval=30" CRLF, pos1 is 9 and pos2 is 11, so the result is "30". A
    ''' missing key or an empty value returns dflt, and s is not modified.
    ''' </summary>
    Private Function ReadIniParam(ByRef s As String, keyname As String, Optional dflt As String = "") As String
        Dim pos1, pos2 As Integer
        Dim Result As String = dflt

        pos1 = s.IndexOf(keyname & "=")
        If pos1 > -1 Then
            pos1 = pos1 + (keyname.Length + 1)
            pos2 = s.IndexOf(vbCrLf, pos1)
            If pos2 = -1 Then pos2 = s.Length
            If pos2 > pos1 Then Result = s.Substring(pos1, pos2 - pos1).Trim
        End If
        Return Result
    End Function

    '「ctrl
    ' の DoubleBuffered 属性を True にする
    Private Sub EnableDoubleBuffering(control As Control)
        ' DoubleBuffered is a protected property of Control, so it is set through reflection with
        ' the NonPublic and SetProperty flags.
        control.[GetType]().InvokeMember("DoubleBuffered", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.SetProperty, Nothing, control, New Object() {True})
    End Sub

    Private Sub lstCheck_DoubleClick(sender As Object, e As EventArgs) Handles lstCheck.DoubleClick
        ' URLIndex is 1-based, and 0 means nothing is selected. Comment rows have an empty Adr and
        ' are ignored.
        If URLIndex < 1 Then Exit Sub
        If URL(URLIndex).Adr = "" Then Exit Sub
        Try
            Process.Start(URL(URLIndex).Adr)
        Catch ex As Exception
            Dim id As String
            id = URL(URLIndex).IDxLabel
            ' The error message is prefixed with the label cut after ")". For example, "(12)?
            ' Title" gives p = 3 and id "(12)".
            Dim p As Integer = id.IndexOf(")")
            If p > 0 Then id = id.Substring(0, p + 1)
            MyMsgBox(id & "  " & ex.Message, , AppName)
        End Try
    End Sub

    Private Sub lstCheck_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstCheck.SelectedIndexChanged
        ' lstCheck is disabled while btnAdd_Click rebuilds rows, so selection changes during that
        ' time do nothing here. That method calls this handler itself once the list is re-enabled.
        If lstCheck.Enabled = False Then Exit Sub

        Dim i, Ndisable, Nenable As Integer
        Ndisable = 0
        Nenable = 0
        ' Ndisable counts disabled entries and Nenable counts enabled ones. List index i is
        ' URL(i + 1).
        For Each i In lstCheck.SelectedIndices
            If URL(i + 1).NoCheck = True Then
                Ndisable = Ndisable + 1
            Else
                Nenable = Nenable + 1
            End If
        Next
        ' The caption is "OFF" when every selected entry is enabled, "ON" when every one is
        ' disabled, and "ON/OFF" for a mixed selection.
        btnOnOff.Text = "ON/OFF"
        If Ndisable = 0 And Nenable > 0 Then btnOnOff.Text = "OFF"
        If Nenable = 0 And Ndisable > 0 Then btnOnOff.Text = "ON"

        ' A multi-selection allows only Delete, ON/OFF and moving. Up is disabled if the first row
        ' is selected, and Down is disabled if the last row is.
        If lstCheck.SelectedItems.Count > 1 Then
            btnAdd.Enabled = False
            btnDelete.Enabled = True
            btnEdit.Enabled = False
            btnOnOff.Enabled = True
            btnInsert.Enabled = False
            If lstCheck.GetSelected(0) = True Then
                btnUp.Enabled = False
            Else
                btnUp.Enabled = True
            End If
            If lstCheck.GetSelected(lstCheck.Items.Count - 1) = True Then
                btnDown.Enabled = False
            Else
                btnDown.Enabled = True
            End If
            NUrlBk = 0
        Else
            ' SelectedIndex -1 gives URLIndex 0, which disables every per-entry button below.
            URLIndex = lstCheck.SelectedIndex + 1
            If URLIndex = 0 Then
                btnAdd.Enabled = True
                btnDelete.Enabled = False
                ' With nothing selected, Delete is re-enabled only while it shows the Undo caption
                ' and backups are pending, so the undo can still be run.
                If btnDelete.Text = My.Resources.Undo And NUrlBk > 0 Then btnDelete.Enabled = True
                btnEdit.Enabled = False
                btnOnOff.Enabled = False
                btnInsert.Enabled = False
                btnUp.Enabled = False
                btnDown.Enabled = False
            Else
                btnAdd.Enabled = True
                btnDelete.Enabled = True
                btnDelete.Text = My.Resources.Delete
                ToolTip1.SetToolTip(btnDelete, My.Resources.Delete_Tip)
                ' Selecting a single entry ends the undo option: the WebPage*.?bk copies are
                ' removed and the Delete caption is restored.
                If NUrlBk > 0 Then
                    Dim pages() As String = IO.Directory.GetFiles(AppDataDir, "WebPage*.?bk")
                    For Each p As String In pages
                        IO.File.Delete(p)
                    Next
                    NUrlBk = 0
                End If

                btnEdit.Enabled = True
                btnOnOff.Enabled = True
                btnInsert.Enabled = True
                btnUp.Enabled = True
                btnDown.Enabled = True
                ' NURL is the entry count, so the first entry cannot move up and the last cannot
                ' move down.
                If URLIndex = 1 Then btnUp.Enabled = False
                If URLIndex = NURL Then btnDown.Enabled = False
            End If
            btnFind.Enabled = True
        End If
    End Sub

    Private Sub lstCheck_MouseMove(sender As Object, e As MouseEventArgs) Handles lstCheck.MouseMove
        ' IndexFromPoint returns -1 over empty space, so n becomes 0 and the tooltip is cleared.
        If NURL < 1 Then Exit Sub
        Dim n As Integer = lstCheck.IndexFromPoint(e.Location) + 1
        Dim s As String = ""
        If n > 0 And n <= NURL Then
            With URL(n)
                If .Adr <> "" Then
                    ' The tooltip shows the last-checked time with the next check time, then the
                    ' summary, then any error in brackets. Comment rows get an empty tooltip.
                    If .LastChecked <> "" Then s = My.Resources.Last_Checked & ": " & .LastChecked & "  (" & My.Resources.Next_Check_Time & ": " & .CheckTime & ")" & vbCrLf
                    s = s & .Summary
                    If .ErrMsg <> "" Then s = s & vbCrLf & "[" & .ErrMsg & "]"
                End If
            End With
        End If
        ' The text is only set when it differs, so the same tooltip is not reassigned on every
        ' mouse move.
        If s <> ToolTip1.GetToolTip(lstCheck) Then ToolTip1.SetToolTip(lstCheck, s)
        If s <> "" Then
            ' Holding Alt while hovering copies the tooltip text to the clipboard.
            If My.Computer.Keyboard.AltKeyDown = True Then
                Clipboard.SetText(s)
            End If
        End If
    End Sub

    Private Sub lstCheck_MouseUp(sender As Object, e As MouseEventArgs) Handles lstCheck.MouseUp
        Dim n As Integer = lstCheck.IndexFromPoint(e.Location) + 1
        ' Any mouse-up hides an open menu. Only a right-click over an item shows it again.
        ContextMenuStrip2.Visible = False
        If n > 0 And e.Button = MouseButtons.Right Then
            ToolTip1.SetToolTip(lstCheck, "")
            ' Clearing the selection first makes SelectedIndexChanged run even when the row was
            ' already selected. That refreshes URLIndex and the Delete and ON/OFF captions that
            ' are copied into the menu below.
            lstCheck.SelectedIndex = -1
            lstCheck.SelectedIndex = n - 1
            If URL(n).Adr <> "" Then
                ContextMenuStrip2.Items.Clear()
                ' Menu positions map to the Case numbers in ContextMenuStrip2_ItemClicked: 1 edit,
                ' 2 delete, 3 on/off, 4 open, 5 alert test, 6 old page, 7 history (found by its
                ' text, as the old page may be missing). Reordering these lines changes which
                ' action runs.
                ContextMenuStrip2.Items.Add(btnEdit.Text)
                ContextMenuStrip2.Items.Add(btnDelete.Text)
                ContextMenuStrip2.Items.Add(btnOnOff.Text)
                ContextMenuStrip2.Items.Add(My.Resources.Open_With_Default_WebBrowser)
                ContextMenuStrip2.Items.Add(My.Resources.Alert_Test)
                ' The old-page item is added only when a saved .html, .mht or .pdf copy for entry
                ' n exists in OldPageDir.
                If My.Computer.FileSystem.FileExists(OldPageDir & "WebPage" & n.ToString & ".html") _
                    Or My.Computer.FileSystem.FileExists(OldPageDir & "WebPage" & n.ToString & ".mht") _
                    Or My.Computer.FileSystem.FileExists(OldPageDir & "WebPage" & n.ToString & ".pdf") Then ContextMenuStrip2.Items.Add(My.Resources.Open_Old_Webpage)
                If My.Computer.FileSystem.FileExists(AppDataDir & "WebPage" & n.ToString & ".txt") Then ContextMenuStrip2.Items.Add("更新履歴の表示")
            Else
                ' Comment rows offer only edit and delete, at the same positions 1 and 2.
                ContextMenuStrip2.Items.Clear()
                ContextMenuStrip2.Items.Add(btnEdit.Text)
                ContextMenuStrip2.Items.Add(btnDelete.Text)
            End If
            ContextMenuStrip2.Visible = True
        End If
    End Sub


    Private Sub lstCheck_DrawItem(sender As Object, e As DrawItemEventArgs) Handles lstCheck.DrawItem
        e.DrawBackground()

        If e.Index > -1 Then
            Dim BrushFg As Brush = Nothing
            ' Colors are tested in order: disabled entries are gray, then a label containing ")?"
            ' or an error message is red, then comment rows are green, then entries whose
            ' LastUpdated equals LastChecked are blue. Selected rows use the system foreground
            ' color.
            If (e.State And DrawItemState.Selected) <> DrawItemState.Selected Then
                With URL(e.Index + 1)
                    If .NoCheck Then
                        BrushFg = New System.Drawing.SolidBrush(Color.DarkGray)
                    ElseIf .IDxLabel.Contains(")?") Or .ErrMsg <> "" Then
                        BrushFg = New System.Drawing.SolidBrush(Color.Red)
                    ElseIf .Adr = "" Then
                        BrushFg = New System.Drawing.SolidBrush(Color.Green)
                    ElseIf .LastUpdated = .LastChecked Then
                        BrushFg = New System.Drawing.SolidBrush(Color.Blue)
                    Else
                        BrushFg = New System.Drawing.SolidBrush(Color.Black)
                    End If
                End With
            Else
                BrushFg = New System.Drawing.SolidBrush(e.ForeColor)
            End If

            Dim s As String = CType(sender, ListBox).Items.Item(e.Index).ToString()
            Dim fnt As Font = e.Font
            ' A search match overrides the color with orange and a bold font, even on a selected
            ' row.
            If FindStr <> "" Then
                If s.IndexOf(FindStr, StringComparison.CurrentCultureIgnoreCase) > -1 Then
                    fnt = New Font(e.Font, FontStyle.Bold)
                    ' The earlier brush is disposed before it is replaced. The bold font is
                    ' created for each draw and is disposed only when it is not e.Font, which
                    ' belongs to the event.
                    BrushFg.Dispose()
                    BrushFg = New SolidBrush(Color.Orange)
                End If
            End If
            e.Graphics.DrawString(s, fnt, BrushFg, e.Bounds.X, e.Bounds.Y)
            BrushFg.Dispose()
            If fnt IsNot e.Font Then fnt.Dispose()
        End If
        ' The focus rectangle is drawn even when e.Index is -1.
        e.DrawFocusRectangle()
    End Sub

    Private Sub lstCheck_MeasureItem(sender As Object, e As MeasureItemEventArgs) Handles lstCheck.MeasureItem
        ' Scales the default height of 15 to the screen DPI. At 120 DPI, 15 * 120 / 96 = 18.75,
        ' which is stored as 19.
        If e.ItemHeight = 15 And e.Graphics.DpiY <> 96 Then
            e.ItemHeight = e.ItemHeight * e.Graphics.DpiY / 96
        End If

    End Sub

    Private Sub ContextMenuStrip2_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ContextMenuStrip2.ItemClicked
        Dim cms As ContextMenuStrip
        cms = sender
        Dim item As ToolStripMenuItem
        Dim menuPos As Integer

        ' Finds the 1-based position of the selected item. The history item is forced to 7 because
        ' the old-page item before it may be absent. If nothing is selected, menuPos stays 0 and
        ' no action runs.
        For n As Integer = 0 To cms.Items.Count - 1
            item = cms.Items(n)
            If item.Selected Then
                menuPos = n + 1
                If item.Text = "更新履歴の表示" Then menuPos = 7
                Exit For
            End If
        Next
        ContextMenuStrip2.Close()
        Select Case menuPos
            Case 1
                ' Every action works on URLIndex, which the right-click in lstCheck_MouseUp has
                ' set.
                btnEdit_Click(sender, e)
            Case 2
                btnDelete_Click(sender, e)
            Case 3
                btnOnOff_Click(sender, e)
            Case 4
                Try
                    Process.Start(URL(URLIndex).Adr)
                Catch ex As Exception
                    MyMsgBox("(" & URLIndex.ToString & ")   " & ex.Message, , AppName)
                End Try
            Case 5
                AlertTest(URLIndex)
            Case 6
                Dim pgf, pgf1 As String
                Dim copyFlags As Integer = 0
                pgf = OldPageDir & "WebPage" & URLIndex.ToString & ".html"
                pgf1 = pgf.Replace(".html", ".mht")
                ' copyFlags is a bit set: 1 = the .html copy exists, 2 = a .mht exists, or else a
                ' .pdf. With only bit 1 set, the .html opens unchanged.
                If My.Computer.FileSystem.FileExists(pgf) Then copyFlags = 1
                If My.Computer.FileSystem.FileExists(pgf1) Then
                    copyFlags = copyFlags + 2
                Else
                    pgf1 = pgf1.Replace(".mht", ".pdf")
                    If My.Computer.FileSystem.FileExists(pgf1) Then copyFlags = copyFlags + 2
                End If
                If copyFlags = 2 Then
                    pgf = pgf1
                ElseIf copyFlags = 3 Then
                    Dim sdlg As New SelectOneDialog
                    sdlg.RadioButton1.Checked = True
                    sdlg.ShowDialog()
                    If sdlg.DialogResult = Windows.Forms.DialogResult.OK Then
                        If sdlg.RadioButton1.Checked Then pgf = pgf1
                        sdlg.Dispose()
                    Else
                        sdlg.Dispose()
                        ' Closing the dialog without OK opens nothing.
                        Exit Sub
                    End If
                End If
                Try
                    Process.Start(pgf)
                Catch ex As Exception
                    MyMsgBox("(" & URLIndex.ToString & ") " & ex.Message, , AppName)
                End Try
            Case 7
                Dim pgf As String = AppDataDir & "WebPage" & URLIndex.ToString & ".txt"
                ' Yes opens the history text file. Choosing No while holding Ctrl asks once more
                ' and then deletes the file.
                Select Case MyMsgBox("更新履歴を表示しますか？" & vbCrLf & "(Ctrlキー押しながら「いいえ」を選択すると削除)" _
                               , MsgBoxStyle.YesNo, AppName)
                    Case MsgBoxResult.Yes
                        Process.Start(pgf)
                    Case MsgBoxResult.No
                        If My.Computer.Keyboard.CtrlKeyDown = True Then
                            If MyMsgBox("更新履歴を削除しますか", MsgBoxStyle.YesNo, AppName) = MsgBoxResult.Yes Then
                                IO.File.Delete(pgf)
                            End If
                        End If
                End Select

        End Select
    End Sub


    Private Sub tbCheck_Click(sender As Object, e As EventArgs) Handles tbCheck.Click
        ' Clearing the selection sets URLIndex to 0 through SelectedIndexChanged, which disables
        ' the per-entry buttons.
        lstCheck.SelectedIndex = -1
    End Sub

    Private Sub lblCheckURL_Click(sender As Object, e As EventArgs) Handles lblCheckURL.Click
        lstCheck.SelectedIndex = -1
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        ' Adding is ignored while CheckNow is True.
        If CheckNow = True Then Exit Sub

        Dim LastID As String = ""
        UrlInputMode = "Add"
        NewAddress = ""
        Dim dg As New CheckSetting
        dg.ShowDialog(Me)
        dg.Dispose()

        ' After the dialog, URL(URLIndex) is treated as the new entry, and a "Cancel" mode leaves
        ' everything unchanged.
        If UrlInputMode = "Cancel" Then Exit Sub
        ' The list is disabled so that the row and selection changes below skip the body of
        ' SelectedIndexChanged.
        lstCheck.Enabled = False
        URL(URLIndex).NoCheck = False
        Dim i As Integer = URLIndex
        Dim p As Integer = -1
        ' Walks back to the nearest earlier label containing ")" and parses the number between "("
        ' and ")". For example, "(7) Title" gives p = 2 and idx = 7. If no label is found, ")" is
        ' at position 0, or parsing fails, idx is 0.
        Do While p < 0 And i > 1
            i = i - 1
            LastID = URL(i).IDxLabel
            p = LastID.IndexOf(")")
        Loop
        Dim idx As Integer
        If p > 0 Then
            Try
                idx = Integer.Parse(LastID.Substring(1, p - 1))
            Catch ex As Exception
                idx = 0
            End Try
        Else
            idx = 0
        End If
        SetIDxLable(URLIndex, idx)
        SetSummary(URLIndex)
        For i = URLIndex + 1 To NURL
            LastID = URL(i).IDxLabel
            SetIDxLable(i, idx)
            If URL(i).Adr <> "" Then
                ' Only the first occurrence of the old label in the summary is replaced, ignoring
                ' case, so the row text shows the new number. Comment rows have no summary to
                ' update.
                URL(i).Summary = Replace(URL(i).Summary, LastID, URL(i).IDxLabel, 1, 1, CompareMethod.Text)
            End If
        Next
        ' Rows are rebuilt from the new entry onward, using the summary's first line or the Title
        ' when the summary has no CRLF after position 0. Rows past the current count are appended,
        ' so the list grows by the added entry.
        For i = URLIndex To NURL
            LastID = URL(i).Summary

            p = LastID.IndexOf(vbCrLf)
            If p > 0 Then
                LastID = LastID.Substring(0, p)
            Else
                LastID = URL(i).Title
            End If
            If i > 0 And i <= lstCheck.Items.Count Then
                lstCheck.Items(i - 1) = LastID
            Else
                lstCheck.Items.Add(LastID)
            End If
        Next

        i = URLIndex - 1
        ' Because the list is still disabled, the reselection does not update the buttons. The
        ' handler is therefore called explicitly once the list is re-enabled.
        lstCheck.SelectedIndex = -1
        lstCheck.SelectedIndex = i
        lstCheck.Enabled = True
        lstCheck_SelectedIndexChanged(sender, e)
        SettingChanged = True

    End Sub

    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        If CheckNow = True Then Exit Sub

        Dim idx As Integer
        Dim p As Integer
        Dim s As String = ""
        Dim i As Integer

        ' Comment rows have no address, so only their title is edited, and the list row shows it
        ' directly.
        If URL(URLIndex).Adr = "" Then  'コメント行の編集
            s = MyInputBox(My.Resources.Input_Comment, My.Resources.Edit_Comment, URL(URLIndex).Title)
            If s Is String.Empty Then Exit Sub
            URL(URLIndex).Title = s
            lstCheck.Items(URLIndex - 1) = s
        Else
            ' The dialog opens on the current address. Afterwards UrlInputMode may read Edit, Add
            ' or Cancel, and each mode is handled below.
            UrlInputMode = "Edit"
            NewAddress = URL(URLIndex).Adr
            Dim dg As New CheckSetting
            dg.ShowDialog(Me)
            dg.Dispose()

            Select Case UrlInputMode
                Case "Edit"

                    With URL(URLIndex)
                        ' The ")? " marker in the label follows the error state, which is what
                        ' lstCheck_DrawItem paints red.
                        If .ErrMsg <> "" Then
                            .IDxLabel = .IDxLabel.Replace(") ", ")? ")
                        Else
                            .IDxLabel = .IDxLabel.Replace(")? ", ") ")
                        End If
                    End With
                    SetSummary(URLIndex)
                    s = URL(URLIndex).Summary
                    p = s.IndexOf(vbCrLf)
                    If p > 0 Then
                        s = s.Substring(0, p)
                    Else
                        s = URL(URLIndex).Title
                    End If
                    lstCheck.Items(URLIndex - 1) = s
                    SettingChanged = True
                ' Repeats the renumbering of btnAdd_Click. Here the list stays enabled, so the
                ' reselection on the lines below runs SelectedIndexChanged directly.
                Case "Add"
                    URL(URLIndex).NoCheck = False
                    i = URLIndex
                    Dim LastID As String = ""
                    p = -1
                    Do While p < 0 And i > 1
                        i = i - 1
                        LastID = URL(i).IDxLabel
                        p = LastID.IndexOf(")")
                    Loop
                    If p > 0 Then
                        Try
                            idx = Integer.Parse(LastID.Substring(1, p - 1))
                        Catch ex As Exception
                            idx = 0
                        End Try
                    Else
                        idx = 0
                    End If
                    SetIDxLable(URLIndex, idx)
                    SetSummary(URLIndex)
                    For n As Integer = URLIndex + 1 To NURL
                        LastID = URL(n).IDxLabel
                        SetIDxLable(n, idx)
                        If URL(n).Adr <> "" Then
                            URL(n).Summary = Replace(URL(n).Summary, LastID, URL(n).IDxLabel, 1, 1, CompareMethod.Text)
                        End If
                    Next
                    For n As Integer = URLIndex To NURL
                        s = URL(n).Summary

                        p = s.IndexOf(vbCrLf)
                        If p > 0 Then
                            s = s.Substring(0, p)
                        Else
                            s = URL(n).Title
                        End If
                        If n <= lstCheck.Items.Count Then
                            lstCheck.Items(n - 1) = s
                        Else
                            lstCheck.Items.Add(s)
                        End If
                    Next
                    i = URLIndex - 1
                    lstCheck.SelectedIndex = -1
                    lstCheck.SelectedIndex = i
                    SettingChanged = True
                Case "Cancel"

            End Select

        End If

    End Sub



End Class
