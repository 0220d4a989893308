Public Class IniTests

    ' A window size saved on exit through the kernel32 INI stand-in is read back at the next start.
    <Fact>
    Public Sub SizeIsSavedAndReadBack()
        Dim f = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName & "\FormSize.dat"
        Assert.Equal("740", ReadIniSetting(f, "MainForm", "Width", "740"))
        WriteIniSetting(f, "MainForm", "Width", 812)
        WriteIniSetting(f, "MainForm", "Height", 655)
        WriteIniSetting(f, "MainForm", "Width", 900)
        Assert.Equal("900", ReadIniSetting(f, "MainForm", "Width", "740"))
        Assert.Equal("655", ReadIniSetting(f, "MainForm", "Height", "700"))
        Assert.Equal("300", ReadIniSetting(f, "PopupForm", "Width", 300))
    End Sub
End Class
