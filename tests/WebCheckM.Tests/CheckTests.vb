Imports System.Net

' Check now (cmdCheckNow, speed priority) and periodic checking (cmdStart, Timer1), with the
' program started on a profile whose pages are served on 127.0.0.1.
Public Class CheckTests
    Implements IDisposable

    Private ReadOnly Pages As New Concurrent.ConcurrentDictionary(Of String, String)
    Private ReadOnly Hits As New Concurrent.ConcurrentQueue(Of String)
    Private ReadOnly Srv As New HttpListener
    Private ReadOnly Answer As New Timer With {.Interval = 300}
    Private Said As String = ""

    ' Serves Pages on a free port; returns the base address.
    Private Function Serve() As String
        Dim free As New Sockets.TcpListener(IPAddress.Loopback, 0)
        free.Start()
        Dim addr = "http://127.0.0.1:" & CType(free.LocalEndpoint, IPEndPoint).Port & "/"
        free.Stop()
        Srv.Prefixes.Add(addr)
        Srv.Start()
        Task.Run(Sub()
                     Do
                         Dim c = Srv.GetContext()
                         Hits.Enqueue(c.Request.Url.AbsolutePath)
                         Dim b = Text.Encoding.UTF8.GetBytes("<html><head><meta charset=""utf-8""></head><body>" & Pages(c.Request.Url.AbsolutePath) & "</body></html>")
                         c.Response.OutputStream.Write(b, 0, b.Length)
                         c.Response.Close()
                     Loop
                 End Sub)
        Return addr
    End Function

    ' Starts Form1 on a fresh profile holding the given [URL_n] sections; the timer closes the
    ' Version window and answers any message box, keeping its text in Said.
    Private Function Start(ParamArray pages() As String) As Form1
        Dim dir = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "WebCheckM")
        If Directory.Exists(dir) Then Directory.Delete(dir, True)
        Directory.CreateDirectory(dir)
        Dim ini = "[Check]" & vbCrLf & "NURL=" & pages.Length & vbCrLf
        For i = 1 To pages.Length
            ini &= "[URL_" & i & "]" & vbCrLf & "URLTitle=p" & i & vbCrLf & "ChkPriority=速度" & vbCrLf & pages(i - 1) & vbCrLf
        Next
        File.WriteAllText(Path.Combine(dir, "WebCheckM.ini"), ini & "[Notify]" & vbCrLf & "CheckVersionUp=False" & vbCrLf & "Chime=False" & vbCrLf &
            "AlertHistory=True" & vbCrLf & "CheckLog=True" & vbCrLf & "[Mail]" & vbCrLf & "UseSSL=False" & vbCrLf, New Text.UTF8Encoding(True))
        AddHandler Answer.Tick, Sub()
                                    Application.OpenForms.OfType(Of Global.WebCheckM.Version)().FirstOrDefault()?.Close()
                                    Dim d = Application.OpenForms.OfType(Of MsgDialog)().FirstOrDefault()
                                    If d IsNot Nothing Then Said &= d.lblMsg.Text & vbLf : d.btnOK.PerformClick()
                                End Sub
        Answer.Start()
        Dim f As New Form1
        f.Show()
        Return f
    End Function

    Private Shared Sub Click(f As Form1, handler As String)
        GetType(Form1).GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f, EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub CheckNowFindsTheChangeAndRecordsIt()
        Pages("/zaiko") = "在庫: なし (13個)"
        Using f = Start("URLAdr=" & Serve() & "zaiko" & vbCrLf & "ChkFormat=TEXT")
            File.WriteAllText(AppDataDir & "WebPage1.html", "<html><head><meta charset=""utf-8""></head><body>在庫: あり (3個)</body></html>")
            Click(f, "cmdCheckNow_Click")
            Assert.True(URL(1).LastUpdated <> "", Said)
            Assert.Contains("在庫: なし (13個)", Global.WebCheckM.My.MyProject.Forms.PopupMessage.RichTextBox1.Text)
            Assert.Contains("変化あり", File.ReadAllText(LogFilePath))
            Assert.Contains("zaiko", File.ReadAllText(AlertHistoryFile))
            Global.WebCheckM.My.MyProject.Forms.PopupMessage.Close()
        End Using
    End Sub

    ' A pass from Timer1 fetches the due page only: not the page due in an hour, nor the due
    ' page inside its every-day pause period.
    <Fact>
    Public Sub PeriodicPassChecksTheDuePageOnly()
        Dim adr = Serve()
        Pages("/due") = "1"
        Dim past = "CheckTime=" & Now.AddMinutes(-1).ToString("yyyy/MM/dd HH:mm:ss") & vbCrLf
        Using f = Start("URLAdr=" & adr & "due" & vbCrLf & past,
                        "URLAdr=" & adr & "later" & vbCrLf & "CheckTime=" & Now.AddHours(1).ToString("yyyy/MM/dd HH:mm:ss"),
                        "URLAdr=" & adr & "paused" & vbCrLf & past & "PauseTime=8  0:00 24:00")
            Click(f, "cmdStart_Click")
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
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Answer.Dispose()
        Srv.Close()
    End Sub
End Class
