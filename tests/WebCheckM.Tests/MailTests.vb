Imports System.Net
Imports System.Net.Sockets

Public Class MailTests

    ' A one-message SMTP listener on 127.0.0.1: answers every command and returns what DATA carried.
    ' It takes the first free port from the one given (ServerPort is a Short; 587 would not use CDO).
    Private Shared Function Listen(ByRef port As Integer) As Task(Of String)
        ' Binding starts at the given port and climbs by one on each SocketException. Because port
        ' is ByRef, the caller learns the port in use and writes it into the settings.
        Dim l As TcpListener
        Do
            Try
                l = New TcpListener(IPAddress.Loopback, port)
                l.Start()
                Exit Do
            Catch ex As SocketException
                port += 1
            End Try
        Loop
        Return Task.Run(Function()
                            ' Only one client is accepted, and the listener stops right after, so
                            ' no other connection can reach it.
                            Using c = l.AcceptTcpClient(), s = c.GetStream(), r As New StreamReader(s), w As New StreamWriter(s) With {.AutoFlush = True, .NewLine = vbCrLf}
                                l.Stop()
                                Dim data = ""
                                ' The client waits for the 220 greeting before it sends any
                                ' command.
                                w.WriteLine("220 test")
                                Do
                                    Dim line = r.ReadLine()
                                    ' The session ends on QUIT or on a closed connection, and
                                    ' everything DATA carried is returned.
                                    If line Is Nothing OrElse line.StartsWith("QUIT") Then Return data
                                    If line.StartsWith("DATA") Then
                                        w.WriteLine("354 go")
                                        ' Body lines are collected until the lone "." terminator.
                                        ' ReadLine drops the CRLF, so the lines are joined with
                                        ' LF.
                                        Do
                                            line = r.ReadLine()
                                            If line = "." Then Exit Do
                                            data &= line & vbLf
                                        Loop
                                    End If
                                    ' Every other command, and the end of DATA, gets 250.
                                    w.WriteLine("250 ok")
                                Loop
                            End Using
                        End Function)
    End Function

    ' Alert test with mail on, a port other than 587 (so CDO sends): the mail carries the page title.
    <Fact>
    Public Sub AlertTestMailsThePageTitle()
        Dim port = 2526
        Dim mail = Listen(port)
        Dim ini = IO.Path.GetTempFileName()
        ' MailSbj "<%T> changed" with the title WeatherNews is expected to arrive as "Subject:
        ' WeatherNews changed". ServerPort is the port Listen actually bound.
        File.WriteAllText(ini, "[Check]" & vbCrLf & "NURL=1" & vbCrLf & "[URL_1]" & vbCrLf & "URLTitle=WeatherNews" & vbCrLf & "URLAdr=http://127.0.0.1:1/" & vbCrLf &
            "[Notify]" & vbCrLf & "MsgHeader=<%D>" & vbCrLf & "MsgBody=<%T>" & vbCrLf & "MailSbj=<%T> changed" & vbCrLf & "ByPopup=False" & vbCrLf & "ByMail=True" & vbCrLf &
            "[Mail]" & vbCrLf & "MailTo=to@test.invalid" & vbCrLf & "MailFrom=from@test.invalid" & vbCrLf & "SmtpServer=127.0.0.1" & vbCrLf & "ServerPort=" & port & vbCrLf & "UseSSL=False" & vbCrLf, Text.Encoding.UTF8)
        Using f As New Form1
            ' GetSettings loads the file, and then AlertTest sends the alert for page 1 by mail
            ' only, because ByPopup is False.
            Invoke(f, "GetSettings", ini)
            Invoke(f, "AlertTest", 1)
        End Using
        ' Waits up to 20 s for the listener task, which finishes on QUIT or on a close.
        Assert.True(mail.Wait(20000))
        Assert.Contains("Subject: WeatherNews changed", mail.Result)
        IO.File.Delete(ini)
    End Sub
End Class
