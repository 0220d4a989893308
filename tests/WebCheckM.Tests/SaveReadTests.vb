Public Class SaveReadTests

    ' cmdSave writes the list with SaveSettings to the chosen file; cmdRead brings it back with GetSettings.
    ' SaveSettings writes "10 分" and the priority and format words; GetSettings must read back the same resource values.
    <Fact>
    Public Sub SavedFileRestoresTheList()
        Dim path = IO.Path.GetTempFileName()
        Using f As New Form1
            NURL = 2
            ReDim URL(12)
            ResetURL(1)
            URL(1).Title = "天気" : URL(1).Adr = "http://127.0.0.1/a"
            URL(1).Interval = 10 : URL(1).IntervalUnit = Global.WebCheckM.My.Resources.Unit_Minute
            URL(1).Priority = Global.WebCheckM.My.Resources.Priority_Content : URL(1).Format = Global.WebCheckM.My.Resources.Format_ScreenText
            URL(2).Title = "<コメント>" : URL(2).Adr = ""
            Invoke(f, "SaveSettings", path)
            NURL = 0 : ReDim URL(1)
            Invoke(f, "GetSettings", path)
            Assert.Equal(2, NURL)
            Assert.Equal({"天気", "<コメント>"}, {URL(1).Title, URL(2).Title})
            Assert.Equal("http://127.0.0.1/a", URL(1).Adr)
            Assert.Equal({"10", "分", "内容", "画面テキスト"}, {CStr(URL(1).Interval), URL(1).IntervalUnit, URL(1).Priority, URL(1).Format})
            Assert.Equal(2, f.lstCheck.Items.Count)
        End Using
        IO.File.Delete(path)
    End Sub
End Class
