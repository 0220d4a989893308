Public Class ContentPriorityTests

    ' "内容" priority: GetWebPage loads the page through the hidden WebSearch form, as HTML and as
    ' screen text.
    <Fact>
    Public Sub ContentPriorityReturnsServedHtmlAndScreenText()
        Dim page = "<html><head><title>在庫</title></head><body><p class=""a"">在庫 あり</p><p>価格 &lt; 100円</p></body></html>"
        Dim srv = Serve(Function(c)
                            c.Response.ContentType = "text/html; charset=utf-8"
                            Return page
                        End Function)
        Dim addr = srv.Prefixes.First(), enc = ""
        Assert.Equal(page, GetWebPage(addr, enc, False, True, False, 20, False))
        Assert.Equal("在庫 あり" & vbCrLf & "価格 < 100円", GetWebPage(addr, enc, False, True, False, 20, True))
        srv.Close()
    End Sub
End Class
