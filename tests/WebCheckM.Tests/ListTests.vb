''' <summary>
''' Tests Form1's insert and find buttons through ClickAnswering, which runs a handler under Run and
''' answers the InputDialog it shows by typing text and pressing OK, or by pressing Cancel when the
''' text is Nothing.
''' </summary>
Public Class ListTests

    ' Runs Form1's button handler, answering the InputDialog it opens with text (Nothing: cancel).
    Private Shared Sub ClickAnswering(f As Form1, handler As String, text As String)
        Run(f, handler, Sub(d)
                            Dim i = TryCast(d, InputDialog)
                            If i Is Nothing Then Exit Sub
                            If text Is Nothing Then
                                i.btnCancel.PerformClick()
                            Else
                                i.txtInput.Text = text
                                i.btnOK.PerformClick()
                            End If
                        End Sub)
    End Sub

    <Fact>
    Public Sub InsertAddsCommentRowAndCancelAddsNothing()
        Dim f = NewList("A", "B")
        f.lstCheck.SelectedIndex = 1
        ClickAnswering(f, "btnInsert_Click", Nothing)
        ' With row 1 (B) selected, a cancelled insert leaves the count at 2. An answered one puts
        ' the comment before B as URL(2) with an empty address and shifts B to URL(3).
        Assert.Equal(2, NURL)
        ClickAnswering(f, "btnInsert_Click", "<コメント>")
        Assert.Equal(3, NURL)
        Assert.Equal({"(1) A", "<コメント>", "(2) B"}, f.lstCheck.Items.Cast(Of String)())
        Assert.Equal("", URL(2).Adr)
        Assert.Equal("B", URL(3).Title)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub FindScrollsToMatchingTitle()
        Dim f = NewList(Enumerable.Range(1, 60).Select(Function(i) If(i = 20, "天気ニュース", "page" & i)).ToArray())
        ClickAnswering(f, "btnFind_Click", "ニュース")
        ' The 20th of 60 titles matches, so the list scrolls until index 19 is its top row.
        Assert.Equal(19, f.lstCheck.TopIndex)
        f.Dispose()
    End Sub
End Class
