Public Class ContentPriorityTests

    ' "内容" priority: GetWebPage loads the page through the hidden WebSearch form, as HTML and as
    ' screen text.
    <Fact>
    Public Sub ContentPriorityReturnsServedHtmlAndScreenText()
        Dim page = "<html><head><title>在庫</title></head><body><p class=""a"">在庫 あり</p><p>価格 &lt; 100円</p></body></html>"
        Dim free As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        free.Start()
        Dim addr = "http://127.0.0.1:" & CType(free.LocalEndpoint, Net.IPEndPoint).Port & "/"
        free.Stop()
        Dim srv As New Net.HttpListener
        srv.Prefixes.Add(addr)
        srv.Start()
        Task.Run(Sub()
                     Do
                         Dim c = srv.GetContext()
                         Dim b = Text.Encoding.UTF8.GetBytes(page)
                         c.Response.ContentType = "text/html; charset=utf-8"
                         c.Response.OutputStream.Write(b, 0, b.Length)
                         c.Response.Close()
                     Loop
                 End Sub)
        Dim enc = ""
        Assert.Equal(page, GetWebPage(addr, enc, False, True, False, 20, False))
        Assert.Equal("在庫 あり" & vbCrLf & "価格 < 100円", GetWebPage(addr, enc, False, True, False, 20, True))
        srv.Close()
    End Sub
End Class
