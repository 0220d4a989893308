' The list buttons of Form1: delete and undo, move up and down, switch on and off; and the
' list's right-click menu (lstCheck_MouseUp), which offers and runs the same actions.
Public Class ListEditTests

    ''' <summary>
    ''' Reads the saved copies WebPage1.html to WebPage4.html from AppDataDir, with "-" for a
    ''' missing file. NewList writes each page row's title as its copy and none for comment rows, so
    ''' the result shows which row each page file belongs to after an edit.
    ''' </summary>
    Private Shared Function Pages() As String()
        Return Enumerable.Range(1, 4).Select(Function(i) If(File.Exists(AppDataDir & "WebPage" & i & ".html"), File.ReadAllText(AppDataDir & "WebPage" & i & ".html"), "-")).ToArray()
    End Function

    <Fact>
    Public Sub DeleteSelectedRowsThenUndoRestoresRowsAndPages()
        ' The rows are "(1) A", "<メモ>", "(2) B", "(3) C": the displayed number counts only page
        ' rows, while the page files follow URL indexes 1 to 4, giving pages A, -, B, C.
        Dim f = NewList("A", "<メモ>", "B", "C")
        f.lstCheck.SetSelected(0, True)
        f.lstCheck.SetSelected(2, True)
        ' Deleting A and B (rows 0 and 2) leaves URL(1) as the comment and URL(2) as C. C's copy
        ' moves from WebPage4 to WebPage2, and the button turns into Undo.
        Run(f, "btnDelete_Click", Yes)
        Assert.Equal({"<メモ>", "(1) C"}, f.lstCheck.Items.Cast(Of String)())
        Assert.Equal({"<メモ>", "C"}, {URL(1).Title, URL(2).Title})
        Assert.Equal({"-", "C", "-", "-"}, Pages())
        Assert.Equal(Global.WebCheckM.My.Resources.Undo, f.btnDelete.Text)
        ' The second click undoes: rows and pages return, the deleted rows 0 and 2 are selected
        ' again, and the button reads Delete once more.
        Run(f, "btnDelete_Click", Yes)
        Assert.Equal({"(1) A", "<メモ>", "(2) B", "(3) C"}, f.lstCheck.Items.Cast(Of String)())
        Assert.Equal({"A", "-", "B", "C"}, Pages())
        Assert.Equal({0, 2}, f.lstCheck.SelectedIndices.Cast(Of Integer)())
        Assert.Equal(Global.WebCheckM.My.Resources.Delete, f.btnDelete.Text)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub MovedRowsTakeTheirNumberAndSavedPageAlong()
        Dim f = NewList("A", "<メモ>", "B", "C")
        f.lstCheck.SelectedIndex = 0
        ' Two moves take A from row 0 past the comment to row 2. It then shows as "(2) A" and its
        ' copy is in WebPage3.
        Run(f, "btnDown_Click", Yes)
        Run(f, "btnDown_Click", Yes)
        Assert.Equal({"<メモ>", "(1) B", "(2) A", "(3) C"}, f.lstCheck.Items.Cast(Of String)())
        Assert.Equal({"-", "B", "A", "C"}, Pages())
        f.lstCheck.SelectedIndex = -1
        f.lstCheck.SetSelected(2, True)
        f.lstCheck.SetSelected(3, True)
        ' Rows 2 and 3 ("(2) A" and "(3) C") move up together past B, so the block keeps its
        ' order.
        Run(f, "btnUp_Click", Yes)
        Assert.Equal({"<メモ>", "(1) A", "(2) C", "(3) B"}, f.lstCheck.Items.Cast(Of String)())
        Assert.Equal({"-", "A", "C", "B"}, Pages())
        Assert.Equal("A", URL(2).Title)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub OnOffSwitchesSelectedPagesAndSkipsCommentRows()
        Dim f = NewList("A", "<メモ>", "B")
        f.lstCheck.SetSelected(0, True)
        f.lstCheck.SetSelected(1, True)
        ' A comment row among the selected rows is skipped. A gets the "X" mark, NoCheck, and the
        ' No_Check tag at the end of its summary.
        Run(f, "btnOnOff_Click", Yes)
        Assert.Equal({"(1)X A", "<メモ>", "(2) B"}, f.lstCheck.Items.Cast(Of String)())
        Assert.True(URL(1).NoCheck)
        Assert.EndsWith("[" & Global.WebCheckM.My.Resources.No_Check & "]", URL(1).Summary)
        f.lstCheck.SelectedIndex = 0
        Run(f, "btnOnOff_Click", Yes)
        Assert.False(URL(1).NoCheck)
        Assert.Equal("(1) A", f.lstCheck.Items(0))
        Assert.DoesNotContain(Global.WebCheckM.My.Resources.No_Check, URL(1).Summary)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub RightClickMenuOffersOldPageAndHistoryAndRunsOnOff()
        Dim f = NewList("A", "<メモ>")
        File.WriteAllText(OldPageDir & "WebPage1.html", "A0")
        File.WriteAllText(AppDataDir & "WebPage1.txt", "履歴")
        Dim menu = f.ContextMenuStrip2
        ' Reading Handle creates the list box's window before clicks are simulated at points on
        ' it.
        Assert.NotEqual(IntPtr.Zero, f.lstCheck.Handle)
        ' Simulates a right-button release at y = row × ItemHeight + 2, inside that row's band;
        ' for example, row 1 gives ItemHeight + 2.
        Dim rightClick = Sub(row As Integer) Invoke(f, "lstCheck_MouseUp", f.lstCheck, New MouseEventArgs(MouseButtons.Right, 1, 5, row * f.lstCheck.ItemHeight + 2, 0))
        ' A comment row's menu offers only edit and delete.
        rightClick(1)
        Assert.Equal({f.btnEdit.Text, f.btnDelete.Text}, menu.Items.Cast(Of ToolStripItem)().Select(Function(i) i.Text))
        rightClick(0)
        ' A page row adds OFF, because the page is on, and the browser, alert-test, old-page and
        ' history items.
        Assert.Equal({f.btnEdit.Text, f.btnDelete.Text, "OFF", Global.WebCheckM.My.Resources.Open_With_Default_WebBrowser, Global.WebCheckM.My.Resources.Alert_Test,
                      Global.WebCheckM.My.Resources.Open_Old_Webpage, "更新履歴の表示"}, menu.Items.Cast(Of ToolStripItem)().Select(Function(i) i.Text))
        menu.Items(2).Select()
        ' Item 2 is OFF; clicking it switches page 1 off, just as btnOnOff does.
        Invoke(f, "ContextMenuStrip2_ItemClicked", menu, New ToolStripItemClickedEventArgs(menu.Items(2)))
        Assert.True(URL(1).NoCheck)
        Assert.Equal("(1)X A", f.lstCheck.Items(0))
        ' With no old page the history item moves up one place; it still shows the history.
        File.Delete(OldPageDir & "WebPage1.html")
        rightClick(0)
        ' With no old page, Open_Old_Webpage is gone, so the history item is at index 5.
        menu.Items(5).Select()
        Dim asked = ""
        ' The history item asks first with a MsgDialog; its text is recorded and the dialog is
        ' closed.
        Run(f, "ContextMenuStrip2_ItemClicked", Sub(d)
                                                    asked = DirectCast(d, MsgDialog).lblMsg.Text
                                                    d.Close()
                                                End Sub, menu, New ToolStripItemClickedEventArgs(menu.Items(5)))
        Assert.StartsWith("更新履歴を表示しますか", asked)
        f.Dispose()
    End Sub
End Class
