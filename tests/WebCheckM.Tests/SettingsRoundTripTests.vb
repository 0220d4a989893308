Public Class SettingsRoundTripTests

    ' SaveSettings writes "10 分" and the priority and format words; GetSettings must read back the same resource values.
    <Fact>
    Public Sub IntervalUnitPriorityAndFormatSurviveSaveAndRead()
        Dim path = IO.Path.GetTempFileName()
        Using f As New Form1
            Dim run = Sub(name As String) GetType(Form1).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {path})
            NURL = 1
            ReDim URL(11)
            ResetURL(1)
            URL(1).Title = "天気" : URL(1).Adr = "http://127.0.0.1/a"
            URL(1).Interval = 10 : URL(1).IntervalUnit = Global.WebCheckM.My.Resources.Unit_Minute
            URL(1).Priority = Global.WebCheckM.My.Resources.Priority_Content : URL(1).Format = Global.WebCheckM.My.Resources.Format_ScreenText
            run("SaveSettings")
            NURL = 0 : ReDim URL(1)
            run("GetSettings")
            Assert.Equal({"10", "分", "内容", "画面テキスト"}, {CStr(URL(1).Interval), URL(1).IntervalUnit, URL(1).Priority, URL(1).Format})
        End Using
        IO.File.Delete(path)
    End Sub
End Class
