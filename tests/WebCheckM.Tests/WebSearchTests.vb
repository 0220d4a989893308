' Browsing for the page (WebSearch, opened from CheckSetting): the page's user name and password
' answer its own site's basic authentication prompt, and no other site's.
Public Class WebSearchTests

    ''' <summary>
    ''' Records each request's Authorization header, with "" when there is none. A request with the
    ''' header gets the members' page; one without gets 401 and a Basic challenge, which makes the
    ''' browser answer with credentials.
    ''' </summary>
    Private Shared Function Guarded(seen As Concurrent.ConcurrentQueue(Of String)) As Net.HttpListener
        Return Serve(Function(c)
                         Dim auth = c.Request.Headers("Authorization")
                         seen.Enqueue(If(auth, ""))
                         If auth IsNot Nothing Then Return "<html><body>会員ページ</body></html>"
                         c.Response.StatusCode = 401
                         c.Response.AddHeader("WWW-Authenticate", "Basic realm=""r""")
                         Return ""
                     End Function)
    End Function

    ''' <summary>
    ''' Clears WV2NavCompleted and sets the address. A hidden window is shown, and a visible one
    ''' navigates with Go. Messages are then pumped with DoEvents until the navigation completes or
    ''' 20 s pass.
    ''' </summary>
    Private Shared Sub Browse(ws As WebSearch, address As String)
        WV2NavCompleted = False
        ws.txtURL.Text = address
        If ws.Visible Then Invoke(ws, "btnGo_Click") Else ws.Show()
        Dim sw = Stopwatch.StartNew()
        Do Until WV2NavCompleted Or sw.ElapsedMilliseconds > 20000
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    <Fact>
    Public Sub CredentialsGoToThePagesOwnSiteOnly()
        Dim own As New Concurrent.ConcurrentQueue(Of String), other As New Concurrent.ConcurrentQueue(Of String)
        Dim ownSrv = Guarded(own), otherSrv = Guarded(other)
        ' Row 0 holds the credentials the WebSearch window answers the prompt with.
        ResetURL(0)
        URL(0).UserName = "user"
        URL(0).Password = "pass"
        TextOnScreen = False
        FormSizePath = Path.GetTempFileName()
        Using ws As New WebSearch
            Browse(ws, ownSrv.Prefixes.First())
            Assert.Contains("会員ページ", WV2wp)
            Browse(ws, otherSrv.Prefixes.First())
            Assert.True(WV2NavCompleted)
        End Using
        ' The own site received the Base64 of "user:pass". The other site saw only its single
        ' request without a header, so the credentials never went there.
        Assert.Contains("Basic " & Convert.ToBase64String(Text.Encoding.UTF8.GetBytes("user:pass")), own)
        Assert.Equal({""}, other)
        ownSrv.Close() : otherSrv.Close()
    End Sub
End Class
