Public Class ListTests

    ' Form1 with the given titles as the check list, as ReadIniFile leaves it.
    Private Shared Function NewList(ParamArray titles() As String) As Form1
        Dim f As New Form1
        CheckNow = False
        NURL = titles.Length
        ReDim URL(NURL + 1)
        For i = 1 To NURL
            URL(i).Title = titles(i - 1)
            URL(i).Adr = "http://127.0.0.1/" & i
            f.lstCheck.Items.Add(titles(i - 1))
        Next
        Return f
    End Function

    ' Runs Form1's button handler while a Forms timer answers the InputDialog it opens.
    Private Shared Sub ClickAnswering(f As Form1, handler As String, text As String)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim d = Application.OpenForms.OfType(Of InputDialog)().FirstOrDefault()
                               If d Is Nothing Then Exit Sub
                               t.Stop()
                               If text Is Nothing Then
                                   d.btnCancel.PerformClick()
                               Else
                                   d.txtInput.Text = text
                                   d.btnOK.PerformClick()
                               End If
                           End Sub
        t.Start()
        GetType(Form1).GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f, EventArgs.Empty})
        t.Dispose()
    End Sub

    <Fact>
    Public Sub InsertAddsCommentRowAndCancelAddsNothing()
        Dim f = NewList("A", "B")
        f.lstCheck.SelectedIndex = 1
        ClickAnswering(f, "btnInsert_Click", Nothing)
        Assert.Equal(2, NURL)
        ClickAnswering(f, "btnInsert_Click", "<コメント>")
        Assert.Equal(3, NURL)
        Assert.Equal({"A", "<コメント>", "B"}, f.lstCheck.Items.Cast(Of String)())
        Assert.Equal("", URL(2).Adr)
        Assert.Equal("B", URL(3).Title)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub FindScrollsToMatchingTitle()
        Dim f = NewList(Enumerable.Range(1, 60).Select(Function(i) If(i = 20, "天気ニュース", "page" & i)).ToArray())
        ClickAnswering(f, "btnFind_Click", "ニュース")
        Assert.Equal(19, f.lstCheck.TopIndex)
        f.Dispose()
    End Sub
End Class
