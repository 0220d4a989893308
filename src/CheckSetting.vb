''' <summary>
''' Settings of one watched page. The work slot URL(0) is edited here and by the sub-dialogs;
''' OK puts it into the list at URLIndex (UrlInputMode "Add") or back into URL(URLIndex) ("Edit").
''' </summary>
Public Class CheckSetting

    ''' <summary>
    ''' Load fills every control from URL(0). In Edit mode the slot first takes the selected entry,
    ''' so fields this dialog does not show, such as credentials, sound and replacements, are still
    ''' there when OK writes the slot back.
    ''' </summary>
    Private Sub CheckSetting_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The unit names come from resources, so IntervalUnit holds that localized text, and
        ' line-up with cmbIntervalUnit.Text depends on the same strings.
        cmbIntervalUnit.Items.AddRange(New Object() {My.Resources.Unit_Second, My.Resources.Unit_Minute, My.Resources.Unit_Hour, My.Resources.Unit_Day, My.Resources.Unit_Month})

        If UrlInputMode = "Edit" Then
            URL(0) = URL(URLIndex)
        Else
            ResetURL(0)
            ' Only Add mode retitles the dialog; Edit keeps the designer title.
            Text = My.Resources.Add_Web_Page
        End If

        With URL(0)
            txtTitle.Text = .Title
            txtAddress.Text = .Adr
            ' A NumericUpDown raises an exception when given a value outside its Minimum to
            ' Maximum range, so stored values must fit the spin boxes.
            udInterval.Value = .Interval
            cmbIntervalUnit.Text = .IntervalUnit
            udTimeout.Value = .Timeout
            udWaitTime.Value = CDec(.WaitTime)
            ' Any Priority other than the Speed text opens as Content.
            rbSpeed.Checked = (.Priority = My.Resources.Priority_Speed)
            rbContent.Checked = Not rbSpeed.Checked
            rbTEXT.Checked = (.Format = My.Resources.Format_TEXT)
            rbScreenText.Checked = (.Format = My.Resources.Format_ScreenText)
            ' A Format that is neither the TEXT nor the ScreenText text opens as HTML. An empty
            ' Format, for example, selects rbHTML.
            rbHTML.Checked = Not rbTEXT.Checked And Not rbScreenText.Checked
            cmbEncode.Text = .EncodeType
            chkAllowScript.Checked = .AllowScript
            chkNoCache.Checked = .NoCache
            chkNoSkipErr.Checked = .NoSkipErr
            udRegionTop.Value = .RegionTop
            udRegionBottom.Value = .RegionBottom
            txtTopPhrase.Text = .TopPhrase
            txtBottomPhrase.Text = .BottomPhrase
            rbMin.Checked = .MinimumRegion
            rbMax.Checked = Not .MinimumRegion
            chkSkipEmpty.Checked = .SkipEmpty
            txtTarget.Text = .Target
            udTargetOrder.Value = .TargetOrder
            chkNeglectBlank.Checked = .NeglectBlank
            chkUp.Checked = .ChkUp
            chkDown.Checked = .ChkDown
            chkHigher.Checked = .ChkHigher
            txtValHigher.Text = .ValHigher
            chkLower.Checked = .ChkLower
            txtValLower.Text = .ValLower
            chkEqual.Checked = .ChkEqual
            txtValEqual.Text = .ValEqual
            chkOnlyNew.Checked = .OnlyNew
        End With
    End Sub

    ''' <summary>
    ''' btnOK_Click sets DialogResult to OK before it calls Close, so only that path keeps the mode
    ''' it chose.
    ''' </summary>
    Private Sub CheckSetting_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Cancel, Esc and the close box all leave the list as it was.
        If DialogResult <> DialogResult.OK Then UrlInputMode = "Cancel"
    End Sub

    ''' <summary>
    ''' Checks run in order: address, duplicate, regex, then numbers. The first failure shows a
    ''' message, focuses its field and returns before URL(0) or the list is touched.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim i As Integer
        Dim adr As String = txtAddress.Text.Trim

        If adr = "" Then
            MyMsgBox(My.Resources.No_Address, MsgBoxStyle.OkOnly, Text)
            txtAddress.Select()
            Exit Sub
        End If
        ' In Edit mode the page's own row is not a duplicate.
        For i = 1 To NURL
            ' Slot 0 is the work copy, so the scan covers only the registered entries 1 to NURL.
            If URL(i).Adr = adr And Not (UrlInputMode = "Edit" And i = URLIndex) Then
                If MyMsgBox(My.Resources.Already_Registered & vbCrLf & URL(i).IDxLabel & URL(i).Title, MsgBoxStyle.OkCancel, Text) <> MsgBoxResult.Ok Then
                    txtAddress.Select()
                    Exit Sub
                End If
                ' Only the first matching entry is reported. Once the user accepts it, the
                ' duplicate is registered anyway.
                Exit For
            End If
        Next
        If txtTarget.Text.Trim <> "" Then
            Try
                ' The Regex is built only to test the pattern's syntax and is then dropped. A
                ' pattern such as "(abc" throws, and its message is shown.
                Dim re As New System.Text.RegularExpressions.Regex(txtTarget.Text.Trim)
            Catch ex As Exception
                MyMsgBox(My.Resources.No_RegExp & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, Text)
                txtTarget.Select()
                Exit Sub
            End Try
        End If
        ' The check parses these values with Double.Parse.
        Dim v As Double
        For Each tb As TextBox In New TextBox() {txtValHigher, txtValLower, txtValEqual}
            ' An empty box passes. Any other text must parse, so "12.5" is accepted and "abc" is
            ' rejected.
            If tb.Text.Trim <> "" And Not Double.TryParse(tb.Text.Trim, v) Then
                MyMsgBox(My.Resources.Numeric_Only, MsgBoxStyle.OkOnly, Text)
                tb.Select()
                Exit Sub
            End If
        Next

        With URL(0)
            .Title = txtTitle.Text.Trim
            ' A blank title becomes the address. SetSummary then skips the separate address line,
            ' because title and address are equal.
            If .Title = "" Then .Title = adr
            .Adr = adr
            .Interval = udInterval.Value
            .IntervalUnit = cmbIntervalUnit.Text
            .Timeout = udTimeout.Value
            .WaitTime = udWaitTime.Value
            ' Priority and Format are stored as the same resource strings that Load compares
            ' against.
            If rbSpeed.Checked Then
                .Priority = My.Resources.Priority_Speed
            Else
                .Priority = My.Resources.Priority_Content
            End If
            If rbTEXT.Checked Then
                .Format = My.Resources.Format_TEXT
            ElseIf rbScreenText.Checked Then
                .Format = My.Resources.Format_ScreenText
            Else
                .Format = My.Resources.Format_HTML
            End If
            .EncodeType = cmbEncode.Text.Trim
            .AllowScript = chkAllowScript.Checked
            .NoCache = chkNoCache.Checked
            .NoSkipErr = chkNoSkipErr.Checked
            .RegionTop = udRegionTop.Value
            .RegionBottom = udRegionBottom.Value
            .TopPhrase = txtTopPhrase.Text
            .BottomPhrase = txtBottomPhrase.Text
            .MinimumRegion = rbMin.Checked
            .SkipEmpty = chkSkipEmpty.Checked
            .Target = txtTarget.Text.Trim
            .TargetOrder = udTargetOrder.Value
            .NeglectBlank = chkNeglectBlank.Checked
            .ChkUp = chkUp.Checked
            .ChkDown = chkDown.Checked
            .ChkHigher = chkHigher.Checked
            .ValHigher = txtValHigher.Text.Trim
            .ChkLower = chkLower.Checked
            .ValLower = txtValLower.Text.Trim
            .ChkEqual = chkEqual.Checked
            .ValEqual = txtValEqual.Text.Trim
            .OnlyNew = chkOnlyNew.Checked
            ' Due at the next pass of the timer.
            .CheckTime = Now
        End With

        ' A changed address is either a new page or replaces the old one, whose saved copies no
        ' longer fit.
        If UrlInputMode = "Edit" And adr <> URL(URLIndex).Adr Then
            ' Only a Yes result turns the edit into an Add, which leaves the old entry and its
            ' files as they are. Any other result overwrites the entry and deletes the old page's
            ' saved files.
            If MyMsgBox(My.Resources.Current_Address & " " & URL(URLIndex).Adr & vbCrLf & "--> " & adr & vbCrLf & vbCrLf &
                        "新しいwebページとして追加しますか？ それとも上書きしますか？", MsgBoxStyle.Question, Text) = MsgBoxResult.Yes Then
                UrlInputMode = "Add"
            Else
                DeleteHtmlFile(URLIndex)
            End If
            ' Both branches clear the status, because URL(0) now describes a different address.
            URL(0).LastChecked = ""
            URL(0).LastUpdated = ""
            URL(0).ErrMsg = ""
        End If

        If UrlInputMode = "Add" Then
            ' Nothing selected: the page goes to the end of the list.
            If URLIndex < 1 Then URLIndex = NURL + 1
            ' The array grows with ten spare slots. For example, with UBound 20 and NURL 20 it
            ' becomes UBound 30. Preserve keeps the existing entries.
            If NURL + 1 > UBound(URL) Then ReDim Preserve URL(NURL + 10)
            ' Later entries and their saved pages move down one place, from the end.
            For i = NURL To URLIndex Step -1
                ' Each saved page file moves with its entry, so files stay matched to indexes.
                MoveHtmlFile(i, i + 1)
                URL(i + 1) = URL(i)
            Next
            NURL += 1
        End If
        ' In Edit this replaces the entry in place. In Add it fills the freed slot.
        URL(URLIndex) = URL(0)

        DialogResult = DialogResult.OK
        Close()
    End Sub

    ''' <summary>
    ''' Fetches the page with the dialog's settings and normalises it as the check does before
    ''' the region is cut. Returns "" after showing the error when the page could not be read.
    ''' </summary>
    Private Function GetPageText() As String
        If txtAddress.Text.Trim = "" Then
            MyMsgBox(My.Resources.No_Address, MsgBoxStyle.OkOnly, Text)
            Return ""
        End If
        Dim enc As String = cmbEncode.Text.Trim
        ' The fetch runs on the UI thread, so the wait cursor marks the blocking call.
        Cursor = Cursors.WaitCursor
        ' The settings come from the unsaved controls, so a preview reflects edits before OK. The
        ' credentials come from URL(0).
        Dim t As String = GetWebPage(txtAddress.Text.Trim, enc, rbSpeed.Checked, chkAllowScript.Checked, chkNoCache.Checked,
                                     udTimeout.Value, rbScreenText.Checked, URL(0).UserName, URL(0).Password)
        Cursor = Cursors.Default
        ' GetWebPage reports failure through the returned text. A result starting with "Error" or
        ' "Cancel" is shown and becomes "".
        If t.StartsWith("Error") Or t.StartsWith("Cancel") Then
            MyMsgBox(t, MsgBoxStyle.OkOnly, Text)
            Return ""
        End If
        ' TEXT converts the HTML to text, and HTML strips its line breaks. ScreenText is left as
        ' fetched.
        If rbTEXT.Checked Then
            t = RemoveTabBlanks(Html2Text(t))
        ElseIf rbHTML.Checked Then
            t = RemoveCrLfTabBlanks(t)
        End If
        t = RemoveBlankline(t)
        ' Every line ending becomes LF, so "a" CRLF "b" CR "c" gives "a" LF "b" LF "c".
        Return t.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf)
    End Function

    ''' <summary>
    ''' DispSource stays open beside this dialog (its phrase and region buttons carry
    ''' DialogResult.Cancel, which would close a modal one) and closes itself.
    ''' </summary>
    Private Sub btnSource_Click(sender As Object, e As EventArgs) Handles btnSource.Click
        Dim t As String = GetPageText()
        ' An empty result means the message was already shown, or the page had no text.
        If t = "" Then Exit Sub
        Dim ds As New DispSource
        ' An owned form stays in front of this dialog and minimizes and closes with it.
        ds.Owner = Me
        ds.Text = My.Resources.Source_All
        ds.RichTextBox1.Text = t
        ds.Show()
    End Sub

    Private Sub btnRegion_Click(sender As Object, e As EventArgs) Handles btnRegion.Click
        ' The default region of 0 to 100 percent with no phrases is the whole page, so there is
        ' nothing to preview.
        If udRegionTop.Value = 0 And udRegionBottom.Value = 100 And txtTopPhrase.Text = "" And txtBottomPhrase.Text = "" Then
            MyMsgBox(My.Resources.No_Region_Defined, MsgBoxStyle.OkOnly, Text)
            Exit Sub
        End If
        Dim t As String = GetPageText()
        If t = "" Then Exit Sub
        t = ExtractRegion(t, udRegionTop.Value, udRegionBottom.Value, txtTopPhrase.Text, txtBottomPhrase.Text, rbMin.Checked)
        ' Empty means the phrases or percentages matched nothing.
        If t = "" Then
            MyMsgBox(My.Resources.No_Hit, MsgBoxStyle.OkOnly, Text)
            Exit Sub
        End If
        Dim ds As New DispSource
        ds.Owner = Me
        ds.Text = My.Resources.Source_Region
        ds.RichTextBox1.Text = t
        ds.Show()
    End Sub

    Private Sub btnExtract_Click(sender As Object, e As EventArgs) Handles btnExtract.Click
        Dim t As String = GetPageText()
        If t = "" Then Exit Sub
        ' Region, target and post-processing as in the check (Form1 WebPageCheck).
        t = ExtractRegion(t, udRegionTop.Value, udRegionBottom.Value, txtTopPhrase.Text, txtBottomPhrase.Text, rbMin.Checked)
        ' Target and post-processing apply only when a target pattern is set. Otherwise the region
        ' itself is shown.
        If t <> "" And txtTarget.Text.Trim <> "" Then
            t = ExtractTarget(t, txtTarget.Text, udTargetOrder.Value)
            ' The post-processing flags and replacements are read from URL(0), not from controls
            ' on this form.
            With URL(0)
                If .DelCrLf Then t = t.Replace(vbCr, "").Replace(vbLf, "")
                If .DelTab Then t = t.Replace(vbTab, "")
                ' The lazy match removes each tag separately, so "<b>x</b>" becomes "x".
                If .DelTag Then t = System.Text.RegularExpressions.Regex.Replace(t, "<[\s\S]+?>", "")
                ' Both ASCII spaces and full-width spaces are removed.
                If .DelBlank Then t = t.Replace(" ", "").Replace("　", "")
                Dim rep(,) As String = {{ .RepFrom1, .RepTo1}, { .RepFrom2, .RepTo2}, { .RepFrom3, .RepTo3}, { .RepFrom4, .RepTo4}, { .RepFrom5, .RepTo5}}
                For i As Integer = 0 To 4
                    If rep(i, 0) <> "" Then
                        Try
                            ' A typed \n in the replacement becomes CRLF. For example, a From of
                            ' "," with a To of "\n" puts each comma-separated item on its own
                            ' line. An invalid pattern makes the catch skip only that pair.
                            t = System.Text.RegularExpressions.Regex.Replace(t, rep(i, 0), rep(i, 1).Replace("\n", vbCrLf))
                        Catch ex As Exception
                        End Try
                    End If
                Next
            End With
            ' Blank lines are dropped and runs of blanks are collapsed before the final trim.
            t = MultiBlanksToSingleBlank(RemoveBlankline(t)).Trim
        End If
        If t = "" Then
            MyMsgBox(My.Resources.No_Hit, MsgBoxStyle.OkOnly, Text)
            Exit Sub
        End If
        Dim de As New DispExtract
        ' Every break is first reduced to LF and then widened to CRLF, so mixed input such as "a"
        ' CRLF "b" LF "c" ends with CRLF throughout, as a multiline TextBox needs.
        de.txtMsg.Text = t.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
        de.txtMsg.SelectionStart = 0
        de.ShowDialog(Me)
        de.Dispose()
    End Sub

    Private Sub btnWebSearch_Click(sender As Object, e As EventArgs) Handles btnWebSearch.Click
        Dim ws As New WebSearch
        If txtAddress.Text.Trim <> "" Then
            ws.txtURL.Text = txtAddress.Text.Trim
        Else
            ' With no address, the escaped title is appended to the search engine prefix. A title
            ' "a b" adds "a%20b".
            ws.txtURL.Text = SearchEngine & Uri.EscapeDataString(txtTitle.Text.Trim)
        End If
        ' A page to browse needs its scripts; GetWebPage sets this again for each check.
        ScriptEnabled = True
        ' Both values are cleared so a result from an earlier search is not taken as a new
        ' registration.
        NewAddress = ""
        NewTitle = ""
        ws.ShowDialog(Me)
        ws.Dispose()
        ' Register in WebSearch fills NewAddress and NewTitle.
        If NewAddress <> "" Then
            txtAddress.Text = NewAddress
            If txtTitle.Text.Trim = "" Then
                txtTitle.Text = NewTitle
            ElseIf txtTitle.Text <> NewTitle Then
                If MyMsgBox(My.Resources.Overwrite_Title & vbCrLf & NewTitle, MsgBoxStyle.YesNo, Text) = MsgBoxResult.Yes Then txtTitle.Text = NewTitle
            End If
        End If
    End Sub

    Private Sub btnPostProcess_Click(sender As Object, e As EventArgs) Handles btnPostProcess.Click
        Dim f As New PostProcess
        f.ShowDialog(Me)
        f.Dispose()
    End Sub

    Private Sub btnPause_Click(sender As Object, e As EventArgs) Handles btnPause.Click
        Dim f As New PauseTimeZone
        f.ShowDialog(Me)
        f.Dispose()
    End Sub

    Private Sub btnSound_Click(sender As Object, e As EventArgs) Handles btnSound.Click
        Dim f As New Sound
        ' The Sound dialog opens on this page's own sound and volume rather than on the default
        ' ones.
        f.txtSound.Text = URL(0).CustomSound
        f.udVolume.Value = URL(0).CustomVolume
        ' A non-empty Tag makes Sound write URL(0) instead of the default sound.
        f.btnOK.Tag = "URL"
        f.ShowDialog(Me)
        f.Dispose()
    End Sub

    Private Sub btnOptMail_Click(sender As Object, e As EventArgs) Handles btnOptMail.Click
        Dim f As New OptMailMsg
        ' The extra mail address and comment are edited per page from the work slot.
        f.txtAdditionalMailTo.Text = URL(0).OptMail
        f.txtAdditionalComment.Text = URL(0).OptMsg
        f.ShowDialog(Me)
        f.Dispose()
    End Sub

    Private Sub btnAuthen_Click(sender As Object, e As EventArgs) Handles btnAuthen.Click
        Dim f As New Authentication
        f.ShowDialog(Me)
        f.Dispose()
    End Sub

End Class
