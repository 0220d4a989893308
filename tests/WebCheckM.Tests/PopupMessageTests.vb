' The pop-up alert window that AlertTest opens: copy its text, stop and restart checking.
Public Class PopupMessageTests

    <Fact>
    Public Sub PopupCopiesItsTextAndStopsAndRestartsTheCheckTimer()
        Dim ini = Path.GetTempFileName()
        File.WriteAllText(ini, "[Check]" & vbCrLf & "NURL=1" & vbCrLf & "[URL_1]" & vbCrLf & "URLTitle=WeatherNews" & vbCrLf & "URLAdr=http://127.0.0.1:1/" & vbCrLf &
            "[Notify]" & vbCrLf & "MsgHeader=<%D>" & vbCrLf & "MsgBody=<%T>" & vbCrLf & "ByPopup=True" & vbCrLf & "Chime=False" & vbCrLf & "ByMail=False" & vbCrLf & "[Mail]" & vbCrLf & "UseSSL=False" & vbCrLf)
        FormSizePath = Path.GetTempFileName()
        Using f As New Form1
            Invoke(f, "GetSettings", ini)
            Invoke(f, "AlertTest", 1)
        End Using
        Dim p = Global.WebCheckM.My.MyProject.Forms.PopupMessage
        Assert.True(p.Visible)
        p.btnCopy.PerformClick()
        Assert.Contains("WeatherNews", Clipboard.GetText())
        ' A pop-up of a periodic pass shows the stop button; it pauses the main window's timer.
        Dim timer = Global.WebCheckM.My.MyProject.Forms.Form1.Timer1
        timer.Enabled = True
        p.btnStopCheck.Visible = True
        p.btnStopCheck.PerformClick()
        Assert.False(timer.Enabled)
        Assert.Equal(Global.WebCheckM.My.Resources.Restart_Check, p.btnStopCheck.Text)
        p.btnStopCheck.PerformClick()
        Assert.True(timer.Enabled)
        timer.Enabled = False
        p.btnClose.PerformClick()
        File.Delete(ini)
    End Sub
End Class
