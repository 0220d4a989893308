' Lets the user edit the list of checked pages: delete with a one-step undo, enable or disable
' entries, insert comment lines, move entries up or down, and search titles. The URL array
' (1-based, NURL entries) and the lstCheck rows are kept in step, so row r always shows URL(r +
' 1). Numbered entries (those with an address) carry a "(n)" label that also appears in Summary
' and the row text, so every reorder rewrites that number in all three places. Saved pages follow
' their entry through MoveHtmlFile, and slot 0 of URL is used as a parking place while an entry is
' moved. Every edit sets SettingChanged.
Option Explicit On
Imports System
Imports System.Math
Imports Microsoft.Web.WebView2
Imports Microsoft.Web.WebView2.WinForms

Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copy of URL(1..NURL) taken just before a delete, so that undo can put back the entries and
    ''' their order as they were.
    ''' </summary>
    Private UrlBk() As URLInfo     '復元用のURL情報

    ''' <summary>
    ''' Index 0 holds the list's TopIndex at delete time; index i holds where old entry i went (new
    ''' 1-based slot), or 0 if it was deleted.
    ''' </summary>
    Private ListIdx() As Integer   'リストのインデックスから実際のインデックスへの変換
    ''' <summary>
    ''' Last search term, offered again as the default in the search box.
    ''' </summary>
    Private prevFindStr As String

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        ' Each edit handler returns at once while CheckNow is set.
        If CheckNow Then Exit Sub
        Dim i, idx, j, L, nSkip, m2, nn As Integer
        ' Holds the 1-based URL indices of the selected rows in DLIdx(1..L).
        Dim DLIdx(NURL) As Integer '削除するリストのインデックス
        Dim ndx As Integer
        Dim s1, s2 As String
        Dim LogExt(4) As String, LogBkExt(4) As String

        ''バックアップ拡張子
        LogExt(1) = ".html"
        LogExt(2) = ".mht"
        LogExt(3) = ".pdf"
        LogExt(4) = ".txt"

        ''削除バックアップ拡張子
        LogBkExt(1) = ".hbk"
        LogBkExt(2) = ".mbk"
        LogBkExt(3) = ".pbk"
        LogBkExt(4) = ".tbk"

        ' The same button does both jobs and is told apart by its caption; the caption is set at
        ' the end of this handler from NUrlBk.
        If btnDelete.Text = My.Resources.Delete Then
            '削除
            If MyMsgBox(My.Resources.Delete_CheckList, MsgBoxStyle.YesNo, AppName) = MsgBoxResult.No Then Exit Sub

            '--- 削除する項目をマーク
            lstCheck.Enabled = False
            ' Only one snapshot is kept, so a second delete replaces the undo data of the first.
            ReDim UrlBk(NURL)
            For i = 1 To NURL : UrlBk(i) = URL(i) : Next
            NUrlBk = NURL

            L = 0
            For Each i In lstCheck.SelectedIndices
                L += 1
                DLIdx(L) = i + 1
            Next
            lstCheck.SelectedIndex = -1
            ReDim ListIdx(NURL)
            ' Keep the scroll position so undo can return to it.
            ListIdx(0) = lstCheck.TopIndex

            ' Example: with 5 entries and entries 2 and 4 deleted, ListIdx becomes 1, 0, 2, 0, 3,
            ' and entry 5 moves to slot 3. nSkip counts the deleted entries above i that had a
            ' number, and is subtracted from i's label.
            For i = 1 To NURL
                ''リスト表示のインデックス移動
                idx = i
                nSkip = 0
                For j = 1 To L       '削除するデータの数
                    If DLIdx(j) = i Then
                        idx = 0    '削除対象
                        Exit For
                    End If
                    If DLIdx(j) < i Then
                        idx -= 1
                        If UrlBk(DLIdx(j)).Adr <> "" Then nSkip += 1
                    End If
                Next
                ListIdx(i) = idx

                Try
                    With My.Computer.FileSystem
                        ' Deleted entries keep their saved pages, renamed to the backup extension
                        ' in both folders, so undo can rename them back and a surviving entry
                        ' shifted into this slot cannot overwrite them.
                        If idx = 0 Then
                            ''削除
                            For ndx = 1 To 4
                                s1 = AppDataDir & "WebPage" & i.ToString & LogExt(ndx)
                                s2 = AppDataDir & "WebPage" & i.ToString & LogBkExt(ndx)
                                Try
                                    If .FileExists(s1) Then
                                        .MoveFile(s1, s2, True)
                                    End If
                                Catch ex As Exception
                                End Try

                                s1 = OldPageDir & "WebPage" & i.ToString & LogExt(ndx)
                                s2 = OldPageDir & "WebPage" & i.ToString & LogBkExt(ndx)
                                Try
                                    If .FileExists(s1) Then
                                        .MoveFile(s1, s2, True)
                                    End If
                                Catch ex As Exception
                                End Try
                            Next ndx
                        ElseIf idx < i Then
                            ''下につめる
                            URL(idx) = URL(i)      'URL情報
                            ' Slots are filled in rising order and idx is never greater than i, so
                            ' each source row is read before anything overwrites it.
                            lstCheck.Items(idx - 1) = lstCheck.Items(i - 1)     'リストの内容
                            If URL(idx).Adr <> "" Then
                                s1 = URL(idx).IDxLabel
                                m2 = s1.IndexOf(")")
                                If m2 > 0 Then
                                    ' The label is "(n)" plus a suffix; "(12)? " with nSkip 2
                                    ' gives "12", then "(10)? ".
                                    s2 = s1.Substring(1, m2 - 1)
                                    s2 = "(" & (Integer.Parse(s2) - nSkip).ToString & s1.Substring(m2)
                                    URL(idx).IDxLabel = s2
                                    ' Only the first match is replaced, ignoring case, so the same
                                    ' label text further on in Summary or the row stays as it is.
                                    URL(idx).Summary = Replace(URL(idx).Summary, s1, s2, 1, 1, CompareMethod.Text)
                                    lstCheck.Items(idx - 1) = Replace(lstCheck.Items(idx - 1), s1, s2, 1, 1, CompareMethod.Text)
                                End If
                                ' By now any deleted entry in slot idx has had its pages renamed
                                ' away, so moving i's pages there overwrites nothing that undo
                                ' needs.
                                MoveHtmlFile(i, idx)   '保存ページを移動
                            End If
                        End If
                    End With
                Catch ex As Exception
                End Try
            Next
            ' The survivors now sit in the first NURL - L slots, so the last L rows are dropped.
            For j = 1 To L      '削除するデータの数
                lstCheck.Items.RemoveAt(NURL - 1)
                NURL = NURL - 1
            Next

            ' Visible bottom row = TopIndex + rows that fit; if that is past the shortened list,
            ' scroll up one row (not below 0).
            nSkip = CInt(lstCheck.TopIndex + lstCheck.Height / lstCheck.ItemHeight)
            If nSkip > NURL Then
                nSkip = lstCheck.TopIndex - 1
                If nSkip < 0 Then nSkip = 0
                lstCheck.TopIndex = nSkip
            End If
            ToolTip1.SetToolTip(lstCheck, "")

            lstCheck.Enabled = True
            ' Run the selection handler so it reacts to the now empty selection.
            lstCheck_SelectedIndexChanged(sender, e)
        Else
            ''元に戻す
            If NUrlBk > 0 Then
                If MyMsgBox(My.Resources.Restore_CheckList, MsgBoxStyle.YesNo, AppName) = MsgBoxResult.No Then Exit Sub

                ' The whole snapshot is copied back, so the numbered labels return to their values
                ' before the delete.
                NURL = NUrlBk
                For i = 1 To NURL : URL(i) = UrlBk(i) : Next
                Try
                    With My.Computer.FileSystem
                        ' Going from the bottom up matters: entry 5, parked in slot 3, goes back
                        ' to 5 before entry 3, parked in slot 2, is moved into slot 3.
                        For i = NURL To 1 Step -1
                            idx = ListIdx(i)
                            If idx = 0 Then
                                ''復元
                                For ndx = 1 To 4
                                    s1 = AppDataDir & "WebPage" & i.ToString & LogExt(ndx)
                                    s2 = AppDataDir & "WebPage" & i.ToString & LogBkExt(ndx)
                                    Try
                                        If .FileExists(s2) Then
                                            .MoveFile(s2, s1, True)
                                        End If
                                    Catch ex As Exception
                                    End Try

                                    s1 = OldPageDir & "WebPage" & i.ToString & LogExt(ndx)
                                    s2 = OldPageDir & "WebPage" & i.ToString & LogBkExt(ndx)
                                    Try
                                        If .FileExists(s2) Then
                                            .MoveFile(s2, s1, True)
                                        End If
                                    Catch ex As Exception
                                    End Try
                                Next ndx
                            ElseIf idx < i Then
                                MoveHtmlFile(idx, i)
                            End If
                        Next i
                    End With
                Catch ex As Exception

                End Try
                NUrlBk = 0
                ' Rebuilds every row and renumbers the labels from the restored data.
                MakeCheckList()        '項目の登録
                For nn = 1 To NURL
                    ' The restored entries are selected again, so the user can see what came back.
                    If ListIdx(nn) = 0 Then lstCheck.SetSelected(nn - 1, True)
                Next
                ' NUrlBk is 0 after an undo, so the caption below returns to Delete.
                lstCheck.TopIndex = ListIdx(0)
            End If
        End If

        ' After a delete NUrlBk holds the old count, so the button now offers undo; a canceled
        ' prompt exits before this point and leaves the caption as it was.
        If NUrlBk > 0 Then
            btnDelete.Text = My.Resources.Undo
            ToolTip1.SetToolTip(btnDelete, My.Resources.Undo_Tip)
            btnDelete.Enabled = True
        Else
            btnDelete.Text = My.Resources.Delete
            ToolTip1.SetToolTip(btnDelete, My.Resources.Delete_Tip)

        End If
        SettingChanged = True
    End Sub


    '
    '   有効・無効
    '
    Private Sub btnOnOff_Click(sender As Object, e As EventArgs) Handles btnOnOff.Click
        If CheckNow Then Exit Sub
        Dim i, j, n, pos As Integer
        ' Toggles NoCheck on the selected numbered entries and rewrites their label, for example
        ' "(3)? " to "(3)X? " and back, in Title, Summary and the row text.
        Dim OnOffIdx(NURL) As Integer '有効・無効を切り替えるアイテムの指標
        Dim s1 As String

        '有効・無効
        n = 0
        For Each i In lstCheck.SelectedIndices
            n += 1
            OnOffIdx(n) = i
        Next
        ' Clearing the selection first means the rows can be rewritten; the same rows are selected
        ' again at the end.
        lstCheck.SelectedIndex = -1

        For j = 1 To n
            i = OnOffIdx(j)
            With URL(i + 1)
                ' Comment lines have no address and no label, so they cannot be toggled.
                If .Adr = "" Then Continue For
                s1 = .IDxLabel
                If .NoCheck Then
                    ''有効
                    .NoCheck = False
                    .IDxLabel = .IDxLabel.Replace(")X? ", ")? ")
                    .IDxLabel = .IDxLabel.Replace(")X ", ") ")
                    pos = .Summary.LastIndexOf(vbCrLf)
                    ' Removes the last line, which is the "[...]" marker line added when the entry
                    ' was disabled.
                    If pos > 0 Then .Summary = .Summary.Substring(0, pos)
                Else
                    .NoCheck = True
                    .IDxLabel = .IDxLabel.Replace(")? ", ")X? ")
                    .IDxLabel = .IDxLabel.Replace(") ", ")X ")
                    .Summary &= vbCrLf & "[" & My.Resources.No_Check & "]"
                End If
                ' s1 is the label before the toggle, so its first occurrence is swapped for the
                ' new label.
                .Title = Replace(.Title, s1, .IDxLabel, 1, 1, CompareMethod.Text)
                .Summary = Replace(.Summary, s1, .IDxLabel, 1, 1, CompareMethod.Text)
                lstCheck.Items(i) = Replace(lstCheck.Items(i), s1, .IDxLabel, 1, 1, CompareMethod.Text)
            End With
        Next
        For j = 1 To n
            lstCheck.SetSelected(OnOffIdx(j), True)
        Next
    End Sub
    '
    '   項目の挿入
    '
    Private Sub btnInsert_Click(sender As Object, e As EventArgs) Handles btnInsert.Click
        If CheckNow Then Exit Sub
        Dim s1 As String
        Dim i, na As Integer

        ' An empty answer cancels; otherwise a comment line (no address) is inserted at URLIndex.
        s1 = MyInputBox(My.Resources.Input_Comment, My.Resources.Comment_Line, "<>")
        If s1 Is String.Empty Then Exit Sub
        na = UBound(URL)
        ' Grows the array by 10 spare slots when it is full, so the shift below has room.
        If NURL + 1 > na Then ReDim Preserve URL(NURL + 10)
        lstCheck.Enabled = False
        Try
            ' Shifting from the bottom up moves each entry and its saved pages into the free slot
            ' below before that slot is reused.
            For i = NURL To URLIndex Step -1
                MoveHtmlFile(i, i + 1)
                URL(i + 1) = URL(i)
                ' The last entry has no row to copy into, so a new row is added.
                If i < lstCheck.Items.Count Then
                    lstCheck.Items(i) = lstCheck.Items(i - 1)
                Else
                    lstCheck.Items.Add(lstCheck.Items(i - 1))
                End If
            Next
        Catch ex As Exception
        End Try
        NURL += 1
        ' A comment line has no address, so it gets no number and the labels of the other entries
        ' stay correct.
        With URL(URLIndex)
            .Title = s1
            .Adr = ""
            .IDxLabel = ""
            .Summary = ""
        End With
        lstCheck.Items(URLIndex - 1) = s1
        i = URLIndex - 1
        lstCheck.SelectedIndex = -1
        ' Resetting to -1 first makes setting the index count as a change even when the same row
        ' was already selected.
        lstCheck.SelectedIndex = i
        lstCheck.Enabled = True
        lstCheck_SelectedIndexChanged(sender, e)
        SettingChanged = True
    End Sub
    '
    '   上へ
    '
    Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click
        If CheckNow Then Exit Sub
        Dim MveIdx(NURL) As Integer '上に移動するアイテムの指標
        Dim n, m, nn, k, mv, pos, nPassed As Integer
        Dim s1, s2, s0, movedText As String

        ' Selected rows are collected in MveIdx(1..n); the code uses MveIdx(1) as the topmost one.
        lstCheck.Enabled = False
        ''列の先頭に来たアイテムを選択していたら終了
        n = 0
        For Each m In lstCheck.SelectedIndices
            ' If the top row is selected nothing can move up, so the whole move is dropped.
            If m < 1 Then
                lstCheck.Enabled = True
                Exit Sub
            End If
            n += 1
            MveIdx(n) = m
        Next

        mv = 1
        If (ModifierKeys And Keys.Shift) = Keys.Shift Then
            '【シフトキー】押下中
            mv = 10
        End If
        ' Clamp the step: with the top selection at row 3 and Shift held, mv becomes 3 instead of
        ' 10.
        If MveIdx(1) - mv < 0 Then mv = MveIdx(1)

        ' Entries are moved from the top down, each by mv, so the selected block keeps its order
        ' and gaps.
        For n1 As Integer = 1 To n
            m = MveIdx(n1) + 1
            k = m - mv    '移動先

            '一時保存
            URL(0) = URL(m)
            movedText = lstCheck.Items(m - 1)
            If URL(m).Adr <> "" Then MoveHtmlFile(m, 0)

            ''アイテムのインデックス部、除去(:の索引)
            s0 = URL(m).IDxLabel
            nn = s0.IndexOf(")")
            ' Only the "(n)" part is kept, so "(7)X " becomes "(7)" and the replace below finds it
            ' in Summary and the row whatever the suffix.
            If nn > 0 Then s0 = s0.Substring(0, nn + 1)

            ''移動分だけ下げる
            nPassed = 0
            ' Each numbered entry the moved item passes goes down one place and gains one number,
            ' and nPassed counts them. An item "(7)" passing "(5)" and "(6)" leaves them as "(6)"
            ' and "(7)" and becomes "(5)".
            For nn = m To k + 1 Step -1
                URL(nn) = URL(nn - 1)
                lstCheck.Items(nn - 1) = lstCheck.Items(nn - 2)

                If URL(nn).Adr <> "" Then MoveHtmlFile(nn - 1, nn)

                ' An unnumbered (comment) entry moving changes no numbers, so the labels are left
                ' alone.
                If s0 <> "" Then
                    ''アイテムのインデックス部、更新
                    s1 = URL(nn).IDxLabel
                    If s1 <> "" Then
                        nPassed += 1    'インデックスをカウント
                        pos = s1.IndexOf(")")
                        If pos > 0 Then
                            s2 = "(" & (Integer.Parse(s1.Substring(1, pos - 1)) + 1).ToString & s1.Substring(pos)
                            URL(nn).IDxLabel = Replace(URL(nn).IDxLabel, s1, s2, 1, 1, CompareMethod.Text)
                            URL(nn).Summary = Replace(URL(nn).Summary, s1, s2, 1, 1, CompareMethod.Text)
                            lstCheck.Items(nn - 1) = Replace(lstCheck.Items(nn - 1), s1, s2, 1, 1, CompareMethod.Text)
                        End If
                    End If
                End If
            Next

            URL(k) = URL(0)
            lstCheck.Items(k - 1) = movedText
            If URL(k).Adr <> "" Then MoveHtmlFile(0, k)

            If s0 <> "" Then
                ''移動後のアイテムのインデックス部、更新
                pos = s0.IndexOf(")")
                If pos > 0 Then
                    ' The moved entry loses one number for each numbered entry it passed: "(7)"
                    ' passing two becomes "(5)".
                    s2 = "(" & (Integer.Parse(s0.Substring(1, pos - 1)) - nPassed).ToString & s0.Substring(pos)
                    URL(k).IDxLabel = Replace(URL(k).IDxLabel, s0, s2, 1, 1, CompareMethod.Text)
                    URL(k).Summary = Replace(URL(k).Summary, s0, s2, 1, 1, CompareMethod.Text)
                    lstCheck.Items(k - 1) = Replace(lstCheck.Items(k - 1), s0, s2, 1, 1, CompareMethod.Text)
                End If
            End If
        Next

        ''選択標示
        pos = lstCheck.TopIndex
        ' Each moved row is selected again; pos keeps one row above the topmost moved row on
        ' screen.
        lstCheck.SelectedIndex = -1
        For n1 As Integer = 1 To n
            k = MveIdx(n1) - mv
            lstCheck.SetSelected(k, True)
            If k > pos Then Continue For
            pos = k - 1
        Next
        If pos < 0 Then pos = 0
        lstCheck.TopIndex = pos
        lstCheck.Enabled = True
        lstCheck_SelectedIndexChanged(sender, e)

        SettingChanged = True
    End Sub
    '
    '   下へ
    '
    Private Sub btnDown_Click(sender As Object, e As EventArgs) Handles btnDown.Click
        If CheckNow Then Exit Sub
        Dim MveIdx(NURL) As Integer '下に移動するアイテムの指標
        Dim n, m, nn, k, mv, i, pos, nPassed As Integer
        Dim s0, s1, s2, movedText As String
        Dim rr As Double

        lstCheck.Enabled = False
        ''列の最後に来たアイテムを選択していたら終了
        n = 0
        For Each m In lstCheck.SelectedIndices
            ' Rows above NURL - 2 include the last row (0-based NURL - 1), which cannot move down,
            ' so the move is dropped.
            If m > NURL - 2 Then
                lstCheck.Enabled = True
                Exit Sub
            End If
            n += 1
            MveIdx(n) = m
        Next

        mv = 1
        If (ModifierKeys And Keys.Shift) = Keys.Shift Then
            '【シフトキー】押下中
            mv = 10
        End If
        i = MveIdx(n)        '一番最後の位置
        ' Clamp so the lowest selection ends at the last row at most: at row 8 of 10 with Shift,
        ' mv becomes 1.
        If i + mv > NURL - 1 Then mv = NURL - 1 - i    '移動後の最後を超えない

        ' Moving from the bottom up keeps the entries below the block free until the entries above
        ' reach them.
        For n1 As Integer = n To 1 Step -1
            m = MveIdx(n1) + 1
            k = m + mv    '移動先

            '一時保存
            URL(0) = URL(m)
            movedText = lstCheck.Items(m - 1)
            If URL(m).Adr <> "" Then MoveHtmlFile(m, 0)

            ''アイテムのインデックス部、除去(:の索引)
            s0 = URL(m).IDxLabel
            nn = s0.IndexOf(")")
            If nn > 0 Then s0 = s0.Substring(0, nn + 1)

            ''移動分だけ上げる
            nPassed = 0
            ' Mirror of moving up: passed numbered entries lose one number and the moved item
            ' gains nPassed.
            For nn = m To k - 1
                URL(nn) = URL(nn + 1)       'URL情報
                lstCheck.Items(nn - 1) = lstCheck.Items(nn)      'リストの内容

                If URL(nn).Adr <> "" Then MoveHtmlFile(nn + 1, nn)

                If s0 <> "" Then
                    ''アイテムのインデックス部、更新
                    s1 = URL(nn).IDxLabel
                    If s1 <> "" Then
                        nPassed += 1    'インデックスをカウント
                        pos = s1.IndexOf(")")
                        If pos > 0 Then
                            s2 = "(" & (Integer.Parse(s1.Substring(1, pos - 1)) - 1).ToString & s1.Substring(pos)
                            URL(nn).IDxLabel = Replace(URL(nn).IDxLabel, s1, s2, 1, 1, CompareMethod.Text)
                            URL(nn).Summary = Replace(URL(nn).Summary, s1, s2, 1, 1, CompareMethod.Text)
                            lstCheck.Items(nn - 1) = Replace(lstCheck.Items(nn - 1), s1, s2, 1, 1, CompareMethod.Text)
                        End If
                    End If
                End If
            Next

            URL(k) = URL(0)       '移動先に内容を置く
            lstCheck.Items(k - 1) = movedText     'リストの内容
            If URL(k).Adr <> "" Then MoveHtmlFile(0, k)

            If s0 <> "" Then
                ''移動後のアイテムのインデックス部、更新
                pos = s0.IndexOf(")")
                If pos > 0 Then
                    ' The moved entry gains one number for each numbered entry it passed.
                    s2 = "(" & (Integer.Parse(s0.Substring(1, pos - 1)) + nPassed).ToString & s0.Substring(pos)
                    URL(k).IDxLabel = Replace(URL(k).IDxLabel, s0, s2, 1, 1, CompareMethod.Text)
                    URL(k).Summary = Replace(URL(k).Summary, s0, s2, 1, 1, CompareMethod.Text)
                    lstCheck.Items(k - 1) = Replace(lstCheck.Items(k - 1), s0, s2, 1, 1, CompareMethod.Text)
                End If
            End If
        Next

        ''選択標示
        rr = lstCheck.Height / lstCheck.ItemHeight - 1
        ' rr is the number of rows that fit minus one, so m starts as the bottom visible row.
        m = CInt(rr) + lstCheck.TopIndex
        lstCheck.SelectedIndex = -1
        For n1 As Integer = 1 To n
            k = MveIdx(n1) + mv
            lstCheck.SetSelected(k, True)
            ' When a moved row is at or below the bottom visible row, m is set one row past it so
            ' the row below stays on screen.
            If k < m Then Continue For
            m = k + 1
        Next
        ' Turning the needed bottom row into a TopIndex by going back rr rows, never below 0.
        m -= CInt(rr)
        If m < 0 Then m = 0
        lstCheck.TopIndex = m
        lstCheck.Enabled = True
        lstCheck_SelectedIndexChanged(sender, e)
        SettingChanged = True
    End Sub

    Private Sub btnFind_Click(sender As Object, e As EventArgs) Handles btnFind.Click
        ' An empty list has nothing to search.
        If NURL < 1 Then Exit Sub
        FindStr = MyInputBox("検索する語句を入力してください", "チェック更新リストを検索", prevFindStr)
        lstCheck.Refresh()
        If FindStr <> "" Then
            prevFindStr = FindStr
            Dim i, idx As Integer
            Dim s1 As String
            idx = 0
            ' Titles are searched from the first entry each time, ignoring case by the current
            ' culture; the first match wins.
            For i = 1 To NURL
                With URL(i)
                    s1 = .Title
                    If s1.IndexOf(FindStr, StringComparison.CurrentCultureIgnoreCase) > -1 Then
                        idx = i
                        Exit For
                    End If
                End With
            Next
            If idx > 0 Then
                ' The match is scrolled to the top of the list but not selected.
                lstCheck.TopIndex = idx - 1
            Else
                MyMsgBox("検索語句が見つかりません", MsgBoxStyle.OkOnly, "")
            End If
        End If
    End Sub


    '新更新チェックリストを作成する
    Private Sub MakeCheckList()
        ' Rebuilds every row from URL, giving numbers again from 1 in list order.
        lstCheck.Items.Clear()
        If NURL < 1 Then Exit Sub
        lstCheck.Enabled = False
        Dim j, idx, pos As Integer
        Dim s1 As String
        idx = 0
        For j = 1 To NURL
            ' idx is passed by reference, so it counts up only across entries that have an
            ' address.
            SetIDxLable(j, idx)   'チェック中アイテムに番号を振る
            SetSummary(j)    '要約のフォーマットを統一
            s1 = URL(j).Summary
            pos = s1.IndexOf(vbCrLf)
            ' The row shows the first line of Summary; with no line break after the first
            ' character, the Title is shown instead.
            If pos > 0 Then
                '要約の先頭の行
                s1 = s1.Substring(0, pos)
            Else
                '要約がない場合、タイトル
                s1 = URL(j).Title
            End If
            'リストに追加
            lstCheck.Items.Add(s1)
        Next
        lstCheck.SelectedIndex = -1
        lstCheck.Enabled = True
        lstCheck.Cursor = Cursors.Arrow
    End Sub


    'アイテムのインデックスラベルをつける
    Private Sub SetIDxLable(iurl As Integer, ByRef idx As Integer)
        ' Label format is "(n)" then "X" if disabled, then "?" if ErrMsg is set, then a space:
        ' third numbered entry disabled with an error gives "(3)X? ". Comment lines get an empty
        ' label and use no number.
        With URL(iurl)
            If .Adr = "" Then
                .IDxLabel = ""
            Else
                idx += 1
                If .NoCheck Then
                    '無効アイテム
                    If .ErrMsg <> "" Then
                        .IDxLabel = "(" & idx.ToString & ")X? "
                    Else
                        .IDxLabel = "(" & idx.ToString & ")X "
                    End If
                Else
                    '有効アイテム
                    If .ErrMsg <> "" Then
                        .IDxLabel = "(" & idx.ToString & ")? "
                    Else
                        .IDxLabel = "(" & idx.ToString & ") "
                    End If
                End If
            End If
        End With
    End Sub

End Class
