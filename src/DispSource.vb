''' <summary>
''' Shows text in RichTextBox1 so the user can search it and choose a top phrase and a bottom
''' phrase; the phrases are painted pink and aqua and written back into the owner form's text boxes.
''' The owner must be a CheckSetting, because many handlers cast Owner to that type. Load reads the
''' saved window size and the search history, then highlights the phrases already set on the owner.
''' FormClosing saves both again. The fields keep the current search hit and the two highlighted
''' spans between clicks, so each handler can repaint the old span back to the window colour before
''' marking a new one. ShowPosition writes selection positions as percentages into lblPosition, and
''' btnRegion_Click parses that label back into the owner's region values.
''' </summary>
Public Class DispSource

    Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    ''' <summary>
    ''' A value of -1 means there is no current hit. btnFind_Click searches after this position
    ''' going down, or before it going up.
    ''' </summary>
    Dim Cpos As Integer = -1 'Foundテキストの開始位置、初期値=-1
    ''' <summary>
    ''' Start and length of the span painted pink as the top phrase. A start of -1 means nothing is
    ''' painted.
    ''' </summary>
    Dim topSelStart As Integer
    Dim topSelLen As Integer
    ''' <summary>
    ''' Start and length of the span painted aqua as the bottom phrase. A start of -1 means nothing
    ''' is painted.
    ''' </summary>
    Dim btmSelStart As Integer
    Dim btmSelLen As Integer
    Private Sub DispSource_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim intWidth As Integer
        intWidth = Screen.PrimaryScreen.Bounds.Width
        With Me
            .WindowState = FormWindowState.Normal
            .Width = CInt(ReadIniSetting(FormSizePath, "DispSource", "Width", 600))
            ' A saved width outside 600 to screen width falls back to 600. For example, 5000 on a
            ' 1920-pixel screen becomes 600.
            If .Width < 600 Or .Width > intWidth Then .Width = 600
        End With
        Height = CInt(ReadIniSetting(FormSizePath, "DispSource", "Height", 400))
        ' intWidth is reused here to hold the screen height for the height clamp.
        intWidth = Screen.PrimaryScreen.Bounds.Height
        If Height < 400 Or Height > intWidth Then Height = 400
        ' Only the Source_All mode gets the drag tooltip. The other mode is marked by a
        ' LemonChiffon background instead.
        If Text = My.Resources.Source_All Then
            ToolTip1.SetToolTip(RichTextBox1, My.Resources.Source_MauseDrag)
        Else
            BackColor = Color.LemonChiffon
        End If
        With btnRegion
            .Visible = False
        End With
        With btnTopPhrase
            .Visible = False
        End With
        With btnBottomPhrase
            .Visible = False
        End With

        Dim i, j As Integer
        cmbFind.Items.Clear()
        If FindList <> "" Then
            ' FormClosing ends every entry with Lf, so the last split element is empty and the
            ' loop stops at Length-2. For example, "a\nb\n" splits into {"a","b",""}, and only a
            ' and b are added.
            Dim findItems As String() = FindList.Split(New Char() {ControlChars.Lf})
            j = findItems.Length - 2
            For i = 0 To j
                cmbFind.Items.Add(findItems(i))
            Next
            cmbFind.Text = FindWord
        End If

        With RichTextBox1
            Dim TP As String = CType(Owner, CheckSetting).txtTopPhrase.Text
            If TP <> "" Then
                ' Phrases are stored with a literal "\n" for each line break. This turns them back
                ' into vbCr, the reverse of the replacement in the phrase and copy buttons.
                TP = TP.Replace("\n", vbCr)
                'Find the TopPhrase beginning point
                'Do not chenge topSelStart & topSelLen at menu button click
                topSelStart = .Find(TP, 0, RichTextBoxFinds.MatchCase)
                If topSelStart > -1 Then 'Start being colored by select & Backcolor
                    topSelLen = .SelectionLength
                    .SelectionBackColor = Color.Pink
                End If
            Else
                topSelStart = -1
                topSelLen = 0
            End If
            Dim BP As String = CType(Owner, CheckSetting).txtBottomPhrase.Text
            If BP <> "" Then
                BP = BP.Replace("\n", vbCr)
                ' In Source_All with rbMin checked, the bottom phrase is searched forward just
                ' after the top hit, or from 0 when there was no top hit. Otherwise the last
                ' occurrence in the whole text is used.
                If Text = My.Resources.Source_All And CType(Owner, CheckSetting).rbMin.Checked Then
                    'Do not chenge btmSelStart & btmSelLen at button click
                    btmSelStart = .Find(BP, topSelStart + 1, RichTextBoxFinds.MatchCase)
                    If btmSelStart > -1 Then 'Start being colored by select & Backcolor
                        btmSelLen = .SelectionLength
                        .SelectionBackColor = Color.Aqua
                        If TP <> "" And topSelStart > -1 Then
                            'Find the last match with TopPhrase
                            i = .Find(TP, topSelStart, btmSelStart, RichTextBoxFinds.Reverse)
                            If i > topSelStart Then
                                j = topSelStart
                                Dim topSelLen2 As Integer = topSelLen
                                topSelStart = i
                                topSelLen = .SelectionLength
                                .SelectionBackColor = Color.Pink
                                .SelectionStart = j
                                .SelectionLength = topSelLen2
                                .SelectionBackColor = SystemColors.Window
                            End If
                        End If
                    Else
                        btmSelLen = 0
                    End If
                Else
                    btmSelStart = .Find(BP, 0, RichTextBoxFinds.Reverse)
                    If btmSelStart > -1 Then 'Start being colored by select & Backcolor
                        btmSelLen = .SelectionLength
                        .SelectionBackColor = Color.Aqua
                    End If
                End If
            Else
                btmSelStart = -1
                btmSelLen = 0
            End If
        End With
    End Sub

    Private Sub DispSource_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim i As Integer
        ' Rebuilds the Lf-terminated list that Load splits. Size is saved only in the Normal
        ' state, so maximized or minimized sizes are never written.
        FindList = ""
        For i = 0 To cmbFind.Items.Count - 1
            FindList &= cmbFind.Items(i).ToString & vbLf
        Next
        If WindowState = FormWindowState.Normal Then
            WriteIniSetting(FormSizePath, "DispSource", "Width", CStr(Width))
            WriteIniSetting(FormSizePath, "DispSource", "Height", CStr(Height))
        End If
    End Sub

    Private Sub btnFind_Click(sender As Object, e As EventArgs) Handles btnFind.Click
        Dim i, j, CT As Integer
        If cmbFind.Text = "" Then Exit Sub
        ' The button reads Find_Word only for a new term, since cmbFind_TextChanged resets it. The
        ' term goes to the top of the history unless an exact, case-sensitive duplicate is already
        ' there.
        If btnFind.Text = My.Resources.Find_Word Then
            j = 0
            For i = 0 To cmbFind.Items.Count - 1
                If cmbFind.Text = cmbFind.Items(i).ToString Then j = -1
            Next i
            If j = 0 Then
                cmbFind.Items.Insert(0, cmbFind.Text)
            End If
            FindWord = cmbFind.Text
        End If

        CT = Cpos
        If rbDown.Checked Then

            ' Searches after the current hit, ignoring case. If nothing is found and an earlier
            ' hit existed, it wraps to the start. The first search starts at index 0 because Cpos
            ' begins at -1.
            Cpos = RichTextBox1.Text.IndexOf(cmbFind.Text, CT + 1, StringComparison.CurrentCultureIgnoreCase)
            If Cpos = -1 Then
                If CT > -1 Then
                    Cpos = RichTextBox1.Text.IndexOf(cmbFind.Text, 0, StringComparison.CurrentCultureIgnoreCase)
                End If
            End If

        Else

            ' With no hit yet, or a hit at index 0, the backward search starts from the end of the
            ' text. Otherwise it starts just before the current hit, and it retries from the end
            ' when nothing is found.
            If CT < 1 Then
                CT = RichTextBox1.Text.Length + 1
            End If
            Cpos = RichTextBox1.Text.LastIndexOf(cmbFind.Text, CT - 1, StringComparison.CurrentCultureIgnoreCase)
            If Cpos = -1 Then
                If CT > -1 Then
                    Cpos = RichTextBox1.Text.LastIndexOf(cmbFind.Text, RichTextBox1.Text.Length, StringComparison.CurrentCultureIgnoreCase)
                End If
            End If

        End If
        If RichTextBox1.TextLength = 0 Then Cpos = -1
        ' The label below shows a single position or "not found", which btnRegion_Click cannot
        ' read as a region.
        With btnRegion
            .Visible = False
        End With
        If Cpos = -1 Then
            lblPosition.Text = My.Resources.Search_NotFound
            lblPosition.Visible = True
        Else
            If Text = My.Resources.Source_All Then
                ' Shows where the hit starts. For example, a hit at 250 in 1000 characters gives
                ' "25.00 %".
                lblPosition.Text = My.Resources.Source_Position & vbCrLf &
                                   (Cpos / RichTextBox1.TextLength).ToString("##0.00 %")
            Else
                lblPosition.Visible = False
            End If
            ' Selects, scrolls to and focuses the hit. Switching the button text to Find_Next lets
            ' the next click continue from Cpos without adding to the history again.
            RichTextBox1.Select(Cpos, cmbFind.Text.Length)
            RichTextBox1.ScrollToCaret()
            RichTextBox1.Select()
            btnFind.Text = My.Resources.Find_Next
        End If
    End Sub

    Private Sub RichTextBox1_Click(sender As Object, e As EventArgs) Handles RichTextBox1.Click
        ShowPosition()
    End Sub

    Private Sub RichTextBox1_KeyUp(sender As Object, e As KeyEventArgs) Handles RichTextBox1.KeyUp
        ShowPosition()
    End Sub

    Private Sub RichTextBox1_MouseUp(sender As Object, e As MouseEventArgs) Handles RichTextBox1.MouseUp
        ShowPosition()
    End Sub

    ''' <summary>
    ''' Called after clicks, key releases and mouse releases. In Source_All, a selection is shown as
    ''' "start - end %". The start is multiplied by 100 by hand, while the end uses the % format.
    ''' For example, characters 100 to 300 of 1000 show "10.00 - 30.00 %", the form btnRegion_Click
    ''' parses. In the other mode btnRegion stays hidden, btnCopy is left unchanged, and the phrase
    ''' buttons follow whether text is selected.
    ''' </summary>
    Private Sub ShowPosition()
        With RichTextBox1
            If Text = My.Resources.Source_All Then
                If .TextLength > 0 And .SelectionStart > -1 Then
                    If .SelectionLength > 0 Then
                        lblPosition.Text = My.Resources.Source_Position &
                        vbCrLf & (100 * (.SelectionStart / .TextLength)).ToString("##0.00") &
                        " - " & ((.SelectionStart + .SelectionLength) / .TextLength).ToString("##0.00 %")
                        With btnRegion
                            .Visible = True
                        End With
                        With btnTopPhrase
                            .Visible = True
                        End With
                        With btnBottomPhrase
                            .Visible = True
                        End With
                        With btnCopy
                            .Visible = True
                        End With
                    Else
                        lblPosition.Text = My.Resources.Source_Position &
                        vbCrLf & (.SelectionStart / .TextLength).ToString("##0.00 %")
                        With btnRegion
                            .Visible = False
                        End With
                        With btnTopPhrase
                            .Visible = False
                        End With
                        With btnBottomPhrase
                            .Visible = False
                        End With
                        With btnCopy
                            .Visible = False
                        End With
                    End If
                End If
            Else
                With btnRegion
                    .Visible = False
                End With
                If .SelectionLength > 0 Then
                    With btnTopPhrase
                        .Visible = True
                    End With
                    With btnBottomPhrase
                        .Visible = True
                    End With
                Else
                    With btnTopPhrase
                        .Visible = False
                    End With
                    With btnBottomPhrase
                        .Visible = False
                    End With
                End If
            End If
        End With
    End Sub

    Private Sub cmbFind_KeyUp(sender As Object, e As KeyEventArgs) Handles cmbFind.KeyUp
        If e.KeyCode = Keys.Enter Then btnFind_Click(sender, e)
    End Sub

    ''' <summary>
    ''' A changed term clears the label, hides the selection buttons, and makes the next Find treat
    ''' the text as a new term. Cpos is kept, so the search continues from the last hit.
    ''' </summary>
    Private Sub cmbFind_TextChanged(sender As Object, e As EventArgs) Handles cmbFind.TextChanged
        lblPosition.Text = ""
        With btnRegion
            .Visible = False
        End With
        With btnTopPhrase
            .Visible = False
        End With
        With btnBottomPhrase
            .Visible = False
        End With
        btnFind.Text = My.Resources.Find_Word
    End Sub

    ''' <summary>
    ''' Tracing "…\r\n10.00 - 30.00 %": after the Cr, " \n10.00" and " 30.00" are cut out around "-"
    ''' and "%", and Trim removes the leftover line feed. The top is truncated and the bottom
    ''' rounded up, so 10.37 - 30.21 becomes 10 and 31 and the region covers the whole selection.
    ''' </summary>
    Private Sub btnRegion_Click(sender As Object, e As EventArgs) Handles btnRegion.Click
        Dim RT As String = lblPosition.Text
        Dim i As Integer = RT.IndexOf(vbCrLf)
        If i > 0 Then RT = RT.Substring(i + 1)
        i = RT.IndexOf("-")
        Dim j As Integer = RT.IndexOf("%")
        CType(Owner, CheckSetting).udRegionTop.Value = CDec(Math.Truncate(Single.Parse(RT.Substring(0, i - 1).Trim)))
        CType(Owner, CheckSetting).udRegionBottom.Value = CDec(Math.Ceiling(Single.Parse(RT.Substring(i + 1, j - i - 2).Trim)))
        RichTextBox1.Select()
    End Sub

    Private Sub btnCopy_Click(sender As Object, e As EventArgs) Handles btnCopy.Click
        Dim i, CT As Integer
        With RichTextBox1
            CT = .SelectionStart
            i = .SelectionLength
            If CT < 0 Or i < 1 Then Exit Sub
            ' Line breaks become a literal "\n", the same form used for the stored phrases. The
            ' copied span is then painted LightSteelBlue and a message confirms the copy.
            Dim RT As String = .SelectedText.Replace(vbCr, "\n")
            If RT <> "" Then
                Clipboard.Clear()
                Clipboard.SetText(RT)
            End If
            .Select(CT, i)
            .SelectionBackColor = Color.LightSteelBlue
        End With
        MyMsgBox("クリップボードにコピーしました", MsgBoxStyle.OkOnly, "WEbCheckM")
    End Sub

    Private Sub btnTopPhrase_Click(sender As Object, e As EventArgs) Handles btnTopPhrase.Click
        Dim j, CT As Integer
        With RichTextBox1
            CT = .SelectionStart
            j = .SelectionLength
            If CT < 0 Or j < 1 Then Exit Sub
            ' Before the new pink span is recorded, the old top highlight is cleared.
            CType(Owner, CheckSetting).txtTopPhrase.Text = .SelectedText.Replace(vbCr, "\n")
            If topSelStart > -1 Then
                .Select(topSelStart, topSelLen)
                .SelectionBackColor = SystemColors.Window
            End If
            ' The bottom phrase must come after the top one. A bottom span starting at or before
            ' the new top is cleared, along with the owner's bottom text.
            If btmSelStart > -1 And btmSelStart <= CT Then
                .Select(btmSelStart, btmSelLen)
                .SelectionBackColor = SystemColors.Window
                CType(Owner, CheckSetting).txtBottomPhrase.Text = ""
            End If
            .Select(CT, j)
            .SelectionBackColor = Color.Pink
            topSelStart = CT
            topSelLen = j
        End With
    End Sub

    Private Sub btnBottomPhrase_Click(sender As Object, e As EventArgs) Handles btnBottomPhrase.Click
        Dim j, CT As Integer
        With RichTextBox1
            CT = .SelectionStart
            j = .SelectionLength
            If CT < 0 Or j < 1 Then Exit Sub
            CType(Owner, CheckSetting).txtBottomPhrase.Text = .SelectedText.Replace(vbCr, "\n")
            If btmSelStart > -1 Then
                .Select(btmSelStart, btmSelLen)
                .SelectionBackColor = SystemColors.Window
            End If
            ' Mirrors the top-phrase rule: a top span starting at or after the new bottom is
            ' cleared, along with the owner's top text.
            If CT <= topSelStart And topSelStart > -1 Then
                .Select(topSelStart, topSelLen)
                .SelectionBackColor = SystemColors.Window
                CType(Owner, CheckSetting).txtTopPhrase.Text = ""
            End If
            .Select(CT, j)
            .SelectionBackColor = Color.Aqua
            btmSelStart = CT
            btmSelLen = j
        End With
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
        ' Dispose runs right after Close, so the form cannot be shown again.
        Dispose()
    End Sub
End Class
