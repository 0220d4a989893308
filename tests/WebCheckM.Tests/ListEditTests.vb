' The list buttons of Form1: delete and undo, move up and down, switch on and off; and the
' list's right-click menu (lstCheck_MouseUp), which offers and runs the same actions.
Public Class ListEditTests

    ' Form1 listing the given titles ("" address for a title in <>), each page with a saved copy
    ' WebPage<n>.html holding its title, as GetSettings leaves them.
    Private Shared Function NewList(ParamArray titles() As String) As Form1
        AppDataDir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName & "/"
        OldPageDir = Directory.CreateDirectory(AppDataDir & "OldPage").FullName & "/"
        Dim f As New Form1
        CheckNow = False
        NURL = titles.Length
        ReDim URL(NURL + 1)
        For i = 1 To NURL
            ResetURL(i)
            URL(i).Title = titles(i - 1)
            If Not URL(i).Title.StartsWith("<") Then
                URL(i).Adr = "http://127.0.0.1/" & URL(i).Title
                File.WriteAllText(AppDataDir & "WebPage" & i & ".html", URL(i).Title)
            End If
        Next
        Run(f, "MakeCheckList")
        Return f
    End Function

    ' Runs a Form1 handler; a Forms timer answers every MsgDialog it shows with OK (Yes).
    Private Shared Sub Run(f As Form1, name As String)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub() Application.OpenForms.OfType(Of MsgDialog)().FirstOrDefault()?.btnOK.PerformClick()
        t.Start()
        Dim m = GetType(Form1).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        m.Invoke(f, If(m.GetParameters().Length = 0, Nothing, {f, EventArgs.Empty}))
        t.Dispose()
    End Sub

    Private Shared Function Pages() As String()
        Return Enumerable.Range(1, 4).Select(Function(i) If(File.Exists(AppDataDir & "WebPage" & i & ".html"), File.ReadAllText(AppDataDir & "WebPage" & i & ".html"), "-")).ToArray()
    End Function

    <Fact>
    Public Sub DeleteSelectedRowsThenUndoRestoresRowsAndPages()
        Dim f = NewList("A", "<メモ>", "B", "C")
        f.lstCheck.SetSelected(0, True)
        f.lstCheck.SetSelected(2, True)
        Run(f, "btnDelete_Click")
        Assert.Equal({"<メモ>", "(1) C"}, f.lstCheck.Items.Cast(Of String)())
        Assert.Equal({"<メモ>", "C"}, {URL(1).Title, URL(2).Title})
        Assert.Equal({"-", "C", "-", "-"}, Pages())
        Assert.Equal(Global.WebCheckM.My.Resources.Undo, f.btnDelete.Text)
        Run(f, "btnDelete_Click")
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
        Run(f, "btnDown_Click")
        Run(f, "btnDown_Click")
        Assert.Equal({"<メモ>", "(1) B", "(2) A", "(3) C"}, f.lstCheck.Items.Cast(Of String)())
        Assert.Equal({"-", "B", "A", "C"}, Pages())
        f.lstCheck.SelectedIndex = -1
        f.lstCheck.SetSelected(2, True)
        f.lstCheck.SetSelected(3, True)
        Run(f, "btnUp_Click")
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
        Run(f, "btnOnOff_Click")
        Assert.Equal({"(1)X A", "<メモ>", "(2) B"}, f.lstCheck.Items.Cast(Of String)())
        Assert.True(URL(1).NoCheck)
        Assert.EndsWith("[" & Global.WebCheckM.My.Resources.No_Check & "]", URL(1).Summary)
        f.lstCheck.SelectedIndex = 0
        Run(f, "btnOnOff_Click")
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
        Assert.NotEqual(IntPtr.Zero, f.lstCheck.Handle)
        Dim rightClick = Sub(row As Integer) GetType(Form1).GetMethod("lstCheck_MouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f.lstCheck, New MouseEventArgs(MouseButtons.Right, 1, 5, row * f.lstCheck.ItemHeight + 2, 0)})
        rightClick(1)
        Assert.Equal({f.btnEdit.Text, f.btnDelete.Text}, menu.Items.Cast(Of ToolStripItem)().Select(Function(i) i.Text))
        rightClick(0)
        Assert.Equal({f.btnEdit.Text, f.btnDelete.Text, "OFF", Global.WebCheckM.My.Resources.Open_With_Default_WebBrowser, Global.WebCheckM.My.Resources.Alert_Test,
                      Global.WebCheckM.My.Resources.Open_Old_Webpage, "更新履歴の表示"}, menu.Items.Cast(Of ToolStripItem)().Select(Function(i) i.Text))
        menu.Items(2).Select()
        GetType(Form1).GetMethod("ContextMenuStrip2_ItemClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {menu, New ToolStripItemClickedEventArgs(menu.Items(2))})
        Assert.True(URL(1).NoCheck)
        Assert.Equal("(1)X A", f.lstCheck.Items(0))
        f.Dispose()
    End Sub
End Class
