Public Class SaveReadTests

    Private Shared Sub Run(f As Form1, name As String, ParamArray args() As Object)
        GetType(Form1).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, args)
    End Sub

    ' cmdSave writes the list with SaveSettings to the chosen file; cmdRead brings it back with GetSettings.
    <Fact>
    Public Sub SavedFileRestoresTheList()
        Dim path = IO.Path.GetTempFileName()
        Using f As New Form1
            NURL = 2
            ReDim URL(12)
            URL(1).Title = "天気" : URL(1).Adr = "http://127.0.0.1/a"
            URL(2).Title = "<コメント>" : URL(2).Adr = ""
            Run(f, "SaveSettings", path)
            NURL = 0 : ReDim URL(1)
            Run(f, "GetSettings", path)
            Assert.Equal(2, NURL)
            Assert.Equal({"天気", "<コメント>"}, {URL(1).Title, URL(2).Title})
            Assert.Equal("http://127.0.0.1/a", URL(1).Adr)
            Assert.Equal(2, f.lstCheck.Items.Count)
        End Using
        IO.File.Delete(path)
    End Sub
End Class
