Public Class SaveReadTests

    ' cmdSave writes the list with SaveSettings to the chosen file; cmdRead brings it back with GetSettings,
    ' here over three rows with row 3 selected (the file dialog is Mono's, given the path), and leaves no row to edit.
    ' SaveSettings writes "10 分" and the priority and format words; GetSettings must read back the same resource values.
    <Fact>
    Public Sub SavedFileRestoresTheList()
        Dim path = IO.Path.GetTempFileName()
        Using f = NewList("a", "b", "c")
            NURL = 2
            URL(1).Title = "天気" : URL(1).Adr = "http://127.0.0.1/a"
            URL(1).Interval = 10 : URL(1).IntervalUnit = Global.WebCheckM.My.Resources.Unit_Minute
            URL(1).Priority = Global.WebCheckM.My.Resources.Priority_Content : URL(1).Format = Global.WebCheckM.My.Resources.Format_ScreenText
            URL(2).Title = "<コメント>" : URL(2).Adr = ""
            Invoke(f, "SaveSettings", path)
            NURL = 3
            f.lstCheck.SelectedIndex = 2
            Run(f, "cmdRead_Click", Sub(d)
                                        If TypeOf d Is MsgDialog Then Yes(d) : Exit Sub
                                        d.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                                        d.AcceptButton.PerformClick()
                                    End Sub)
            Assert.Equal(2, NURL)
            Assert.Equal({"天気", "<コメント>"}, {URL(1).Title, URL(2).Title})
            Assert.Equal("http://127.0.0.1/a", URL(1).Adr)
            Assert.Equal({"10", "分", "内容", "画面テキスト"}, {CStr(URL(1).Interval), URL(1).IntervalUnit, URL(1).Priority, URL(1).Format})
            Assert.Equal(2, f.lstCheck.Items.Count)
            Assert.False(f.btnEdit.Enabled)
        End Using
        IO.File.Delete(path)
    End Sub
End Class
