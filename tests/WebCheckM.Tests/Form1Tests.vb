' Form1, the main window: the start (settings into the list, Form1 as the main form) and the
' character-level difference highlight of Form1.WebPageCheck.
Public Class Form1Tests

    <Fact>
    Public Sub StartLoadsTheSettingsIntoTheList()
        ' A fresh profile is a trial's first day. Were it taken for expired, the Version window
        ' would wait here: it is closed, and the program then ends the run instead of hanging.
        Using f = Start("[Check]" & vbCrLf & "NURL=2" & vbCrLf &
            "[URL_1]" & vbCrLf & "URLTitle=在庫ページ" & vbCrLf & "URLAdr=http://127.0.0.1:1/zaiko" & vbCrLf &
            "[URL_2]" & vbCrLf & "URLTitle=--- メモ ---" & vbCrLf & "URLAdr=" & vbCrLf &
            "[Notify]" & vbCrLf & "CheckVersionUp=False" & vbCrLf &
            "[Mail]" & vbCrLf & "UseSSL=False" & vbCrLf, Sub(d) If TypeOf d Is Global.WebCheckM.Version Then d.Close())
            Assert.Equal(2, f.lstCheck.Items.Count)
            Assert.EndsWith("在庫ページ", CStr(f.lstCheck.Items(0)))
            Assert.Equal("--- メモ ---", CStr(f.lstCheck.Items(1)))
        End Using
    End Sub

    <Fact>
    Public Sub StartMakesForm1TheMainForm()
        Dim app As New Global.WebCheckM.My.MyApplication
        Invoke(app, "OnCreateMainForm")
        Dim main = GetType(Global.WebCheckM.My.MyApplication).GetProperty("MainForm", Flags).GetValue(app)
        Assert.Same(Global.WebCheckM.My.MyProject.Forms.Form1, main)
        Global.WebCheckM.My.MyProject.Forms.Form1.Dispose()
    End Sub

    ' Builds the edit graph and walks it back from the far corner as WebPageCheck does, returning
    ' the positions marked yellow (only in the new line) and cyan (only in the old line).
    <Fact>
    Public Sub EditGraphWalkMarksExactlyTheChangedCharacters()
        Dim oldStr = "在庫: あり (3個)", newStr = "在庫: なし (13個)"
        Using f As New Form1
            Dim graph = CType(Invoke(f, "MakeEditGraph", oldStr, newStr), Array)
            Dim nodeType = graph.GetType().GetElementType()
            Dim yellow As New List(Of Integer), cyan As New List(Of Integer)
            Dim newIdx = graph.GetUpperBound(0), oldIdx = graph.GetUpperBound(1)
            Assert.Equal(5, nodeType.GetField("dist").GetValue(graph.GetValue(newIdx, oldIdx)))
            Do While newIdx > 0 OrElse oldIdx > 0
                Select Case CInt(nodeType.GetField("dir").GetValue(graph.GetValue(newIdx, oldIdx)))
                    Case 0 ' fromAbove
                        yellow.Add(newIdx - 1) : newIdx -= 1
                    Case 1 ' fromLeft
                        cyan.Add(oldIdx - 1) : oldIdx -= 1
                    Case Else
                        newIdx -= 1 : oldIdx -= 1
                End Select
            Loop
            Assert.Equal({4, 5, 8}, yellow.OrderBy(Function(x) x))
            Assert.Equal({4, 5}, cyan.OrderBy(Function(x) x))
        End Using
    End Sub

End Class
