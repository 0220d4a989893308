' What the test classes share: calling Form1's private members, answering the dialogs they show,
' a check list in a temporary data folder, the program started on a profile, a page server.
Module TestHost

    Public Const Flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    ' Answers a MsgDialog with OK (Yes).
    Public ReadOnly Yes As Action(Of Form) = Sub(d) TryCast(d, MsgDialog)?.btnOK.PerformClick()

    ' Calls a private method of o; a handler without args gets a click's (sender, EventArgs.Empty).
    Public Function Invoke(o As Object, name As String, ParamArray args() As Object) As Object
        Dim m = o.GetType().GetMethod(name, Flags)
        Return m.Invoke(o, If(args.Length = 0 And m.GetParameters().Length = 2, {o, EventArgs.Empty}, args))
    End Function

    ' A Forms timer that hands each window newly shown on top to answer once.
    Private Function Answering(answer As Action(Of Form)) As Timer
        Dim seen As New List(Of Form)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim d = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Visible)
                               If d Is Nothing OrElse seen.Contains(d) Then Exit Sub
                               seen.Add(d)
                               d.BeginInvoke(answer, d)
                           End Sub
        t.Start()
        Return t
    End Function

    ' Runs a Form1 method while each dialog it shows is handed to answer.
    Public Sub Run(f As Form1, name As String, answer As Action(Of Form), ParamArray args() As Object)
        Using Answering(answer)
            Invoke(f, name, args)
        End Using
    End Sub

    ' Form1 listing the given titles ("" address for a title in <>), each page with a saved copy
    ' WebPage<n>.html holding its title, as GetSettings leaves them.
    Public Function NewList(ParamArray titles() As String) As Form1
        AppDataDir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName & "/"
        OldPageDir = Directory.CreateDirectory(AppDataDir & "OldPage").FullName & "/"
        Dim f As New Form1
        CheckNow = False
        NURL = titles.Length
        ReDim URL(NURL + 1)
        For i = 1 To NURL
            ResetURL(i)
            URL(i).Title = titles(i - 1)
            If Not URL(i).Title.StartsWith("<") Then
                URL(i).Adr = "http://127.0.0.1/" & URL(i).Title
                File.WriteAllText(AppDataDir & "WebPage" & i & ".html", URL(i).Title)
            End If
        Next
        Invoke(f, "MakeCheckList")
        Return f
    End Function

    ' Starts Form1 (shown, as the program starts) on a fresh profile whose WebCheckM.ini holds ini;
    ' until the form is disposed, each window shown on top is handed to answer.
    Public Function Start(ini As String, answer As Action(Of Form)) As Form1
        Dim dir = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "WebCheckM")
        If Directory.Exists(dir) Then Directory.Delete(dir, True)
        Directory.CreateDirectory(dir)
        File.WriteAllText(Path.Combine(dir, "WebCheckM.ini"), ini, New Text.UTF8Encoding(True))
        Dim t = Answering(answer)
        Dim f As New Form1
        AddHandler f.Disposed, Sub() t.Dispose()
        f.Show()
        Return f
    End Function

    ' Serves on a free port of 127.0.0.1 the text page gives for each request; the base address
    ' is the listener's only prefix.
    Public Function Serve(page As Func(Of Net.HttpListenerContext, String)) As Net.HttpListener
        Dim free As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        free.Start()
        Dim srv As New Net.HttpListener
        srv.Prefixes.Add("http://127.0.0.1:" & CType(free.LocalEndpoint, Net.IPEndPoint).Port & "/")
        free.Stop()
        srv.Start()
        Task.Run(Sub()
                     Do
                         Dim c = srv.GetContext()
                         Dim b = Text.Encoding.UTF8.GetBytes(page(c))
                         c.Response.OutputStream.Write(b, 0, b.Length)
                         c.Response.Close()
                     Loop
                 End Sub)
        Return srv
    End Function
End Module
