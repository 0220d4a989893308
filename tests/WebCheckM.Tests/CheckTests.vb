' Check now (cmdCheckNow, speed priority, changed page saved as MHT) and periodic checking (cmdStart, Timer1), with the
' program started on a profile whose pages are served on 127.0.0.1.
Public Class CheckTests
    Implements IDisposable

    Private ReadOnly Pages As New Concurrent.ConcurrentDictionary(Of String, String)
    Private ReadOnly Hits As New Concurrent.ConcurrentQueue(Of String)
    Private Said As String = ""

    ' Serves Pages, noting each path asked for.
    Private ReadOnly Srv As Net.HttpListener = Serve(Function(c)
                                                         Hits.Enqueue(c.Request.Url.AbsolutePath)
                                                         Return "<html><head><meta charset=utf-8></head><body>" & Pages(c.Request.Url.AbsolutePath) & "</body></html>"
                                                     End Function)
    Private ReadOnly Adr As String = Srv.Prefixes.First()

    ' Starts Form1 on a fresh profile holding the given [URL_n] sections, closing the Version
    ' window and answering any message box, keeping its text in Said.
    Private Function Start(ParamArray pages() As String) As Form1
        Dim ini = "[Check]" & vbCrLf & "NURL=" & pages.Length & vbCrLf
        For i = 1 To pages.Length
            ini &= "[URL_" & i & "]" & vbCrLf & "URLTitle=p" & i & vbCrLf & "ChkPriority=速度" & vbCrLf & pages(i - 1) & vbCrLf
        Next
        Return TestHost.Start(ini & "[Notify]" & vbCrLf & "CheckVersionUp=False" & vbCrLf & "Chime=False" & vbCrLf &
            "AlertHistory=True" & vbCrLf & "CheckLog=True" & vbCrLf & "[Mail]" & vbCrLf & "UseSSL=False" & vbCrLf,
            Sub(d)
                If TypeOf d Is Global.WebCheckM.Version Then d.Close()
                If TypeOf d Is MsgDialog Then Said &= DirectCast(d, MsgDialog).lblMsg.Text & vbLf : Yes(d)
            End Sub)
    End Function

    <Fact>
    Public Sub CheckNowFindsTheChangeAndRecordsIt()
        Pages("/zaiko") = "在庫: なし (13個)"
        Using f = Start("URLAdr=" & Adr & "zaiko" & vbCrLf & "ChkFormat=TEXT")
            File.WriteAllText(AppDataDir & "WebPage1.html", "<html><head><meta charset=""utf-8""></head><body>在庫: あり (3個)</body></html>")
            File.WriteAllText(AppDataDir & "WebPage1.mht", "old")
            SaveMht = True
            Invoke(f, "cmdCheckNow_Click")
            Assert.True(URL(1).LastUpdated <> "", Said)
            Assert.Contains("在庫: なし (13個)", Global.WebCheckM.My.MyProject.Forms.PopupMessage.RichTextBox1.Text)
            Assert.Matches("(?s)^\*\* CheckNow ended at .*変化あり.*\*\* CheckNow started at ", File.ReadAllText(LogFilePath)) ' newest first
            Assert.Contains("zaiko", File.ReadAllText(AlertHistoryFile))
            Assert.Contains("multipart/related", File.ReadAllText(AppDataDir & "WebPage1.mht"))
            Assert.Equal("old", File.ReadAllText(OldPageDir & "WebPage1.mht"))
            Global.WebCheckM.My.MyProject.Forms.PopupMessage.Close()
        End Using
    End Sub

    ' Speed pages of one pass are fetched at the same time, and each keeps its own charset: the first
    ' page's request is closed unanswered after the second page was read, and its stored charset stays.
    <Fact>
    Public Sub CheckNowKeepsEachPagesCharset()
        Dim first As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0), second As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        first.Start() : second.Start()
        Task.Run(Sub()
                     Using a = first.AcceptTcpClient(), b = second.AcceptTcpClient()
                         Dim r As New StreamReader(b.GetStream())
                         Do While r.ReadLine() <> "" : Loop
                         Dim page = Text.Encoding.ASCII.GetBytes("HTTP/1.1 200 OK" & vbCrLf & "Connection: close" & vbCrLf & vbCrLf & "<html><head><meta charset=utf-8></head><body>2</body></html>")
                         b.GetStream().Write(page, 0, page.Length)
                         b.Close()
                         Threading.Thread.Sleep(1000)
                     End Using
                 End Sub)
        Using f = Start("URLAdr=http://" & first.LocalEndpoint.ToString() & "/" & vbCrLf & "EncodeType=euc-jp", "URLAdr=http://" & second.LocalEndpoint.ToString() & "/")
            Invoke(f, "cmdCheckNow_Click")
            Assert.Equal({"euc-jp", "utf-8"}, {URL(1).EncodeType, URL(2).EncodeType})
        End Using
        first.Stop() : second.Stop()
    End Sub

    ' A pass from Timer1 fetches the due page only: not the page due in an hour, nor the due
    ' page inside its every-day pause period. The start is logged, and the changed page's alert, with
    ' history, shows 履歴 again in the pop-up still open.
    <Fact>
    Public Sub PeriodicPassChecksTheDuePageOnly()
        Pages("/due") = "1"
        Dim past = "CheckTime=" & Now.AddMinutes(-1).ToString("yyyy/MM/dd HH:mm:ss") & vbCrLf
        Using f = Start("URLAdr=" & Adr & "due" & vbCrLf & past,
                        "URLAdr=" & Adr & "later" & vbCrLf & "CheckTime=" & Now.AddHours(1).ToString("yyyy/MM/dd HH:mm:ss"),
                        "URLAdr=" & Adr & "paused" & vbCrLf & past & "PauseTime=8  0:00 24:00")
            File.WriteAllText(AppDataDir & "WebPage1.html", "0") ' the due page changed: an alert with history
            Dim p = Global.WebCheckM.My.MyProject.Forms.PopupMessage
            p.Show() : p.btnUpdHist.Visible = False ' as an earlier alert without history left it
            ' That alert's sound (not WAV) still plays; this alert waits until it is stopped.
            Dim sound = Path.ChangeExtension(Path.GetTempFileName(), ".mp3")
            File.WriteAllBytes(sound, New Byte(100) {})
            f.chkChime.Checked = True : f.chkWaitSoundComplete.Checked = True : DefaultSound = sound
            p.btnStopSound.Visible = True
            Dim stopper As New Timer With {.Interval = 1000, .Enabled = True}
            AddHandler stopper.Tick, Sub() p.btnStopSound.PerformClick()
            Invoke(f, "cmdStart_Click")
            Assert.False(f.Visible)
            Dim sw = Stopwatch.StartNew()
            Do While URL(1).CheckTime < Now And sw.ElapsedMilliseconds < 20000
                Application.DoEvents()
                Threading.Thread.Sleep(50)
            Loop
            f.NotifyIcon1.Visible = False ' as the exit does; Mono's tray icon outlives Dispose otherwise
            Assert.Equal({"/due"}, Hits.ToArray())
            Assert.True(URL(1).CheckTime > Now, Said)
            Assert.True(URL(3).Paused)
            Assert.Contains("** Started at", File.ReadAllText(LogFilePath))
            Assert.True(p.btnUpdHist.Visible)
            stopper.Dispose()
            p.Close()
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Srv.Close()
    End Sub
End Class
