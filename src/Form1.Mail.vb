' Sends a notification mail to one or more comma-separated addresses, and also holds helpers to
' decrypt a Base64 AES string, read the time from an NTP server and build a character edit graph
' between two strings. SendMail reads its server, credentials and message from form fields and
' tries one transport first: the .NET SmtpClient on port 587, CDO on any other port. If that
' transport reports an error, it falls back to a hand-written SMTP session over TCP. Each sender
' returns an empty string on success and an error text otherwise. SendMail turns that result into
' MailSent text and a log entry appended to LogText.
Imports System.Threading
Imports System.Text
Imports System.Net
Imports System.Net.Mail
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports Microsoft.Web.WebView2.Core

Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

#Region "Crypto Function"

    Private Const AesIV As String = "0123456789abcdef"
    Private Const AesKey As String = "WebCheckMAesCryp"
    ''' <summary>
    ''' Returns text unchanged when either argument is empty. Otherwise it Base64-decodes text,
    ''' decrypts it with AES-128 in CBC mode with PKCS7 padding, and reads the plaintext as UTF-16
    ''' (Encoding.Unicode).
    ''' </summary>
    Private Function Decrypt(ByVal [text] As String, ByVal [key] As String) As String
        Dim ret As String
        If [text] = "" Or [key] = "" Then
            ret = [text]
            Return ret
        End If
        ' Appending the 16-character AesKey means a non-empty key always has at least 16
        ' characters for Substring. The key's characters must each encode to one UTF-8 byte for
        ' the key to come out as 16 bytes.
        [key] &= AesKey
        [key] = [key].Substring(0, 16)

        Dim aes As New System.Security.Cryptography.AesCryptoServiceProvider
        aes.BlockSize = 128
        aes.KeySize = 128
        aes.IV = System.Text.Encoding.UTF8.GetBytes(AesIV)
        aes.Key = System.Text.Encoding.UTF8.GetBytes([key])
        aes.Mode = System.Security.Cryptography.CipherMode.CBC
        aes.Padding = System.Security.Cryptography.PaddingMode.PKCS7

        'Base64で復号したうえでByte配列化
        Dim byteInput As Byte() = System.Convert.FromBase64String([text])
        '復号
        Using encryptor As System.Security.Cryptography.ICryptoTransform = aes.CreateDecryptor
            ' TransformFinalBlock throws if the padding does not check out after decryption, which
            ' is what usually happens with a wrong key. Non-Base64 text already throws at
            ' FromBase64String.
            Dim resultByte As Byte() = encryptor.TransformFinalBlock(byteInput, 0, byteInput.Length)
            '文字列化
            ret = System.Text.Encoding.Unicode.GetString(resultByte)
            Return ret
        End Using
    End Function

#End Region

#Region "NET & CDO & TCP Mail Function"

    ''' <summary>
    ''' Sends MailBody to toAdr and records the outcome. MailSent is filled only when ByPopup is
    ''' set, and LogText grows only when CheckLog is set. err collects the message of every
    ''' transport that failed, so a total failure reports both attempts.
    ''' </summary>
    Private Sub SendMail(ByVal toAdr As String)
        Dim stt As String = "", err As String = "", Transport As String, LogString As String = ""
        ' Replacing CRLF with LF and then LF with CRLF turns both CRLF and bare LF endings into
        ' CRLF. Done the other way round, CRLF would become CR CR LF.
        MailBody = MailBody.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
        ' Transport only labels the log line; the real choice of protocol is made by the port
        ' number.
        If ServerPort = 587 Then
            Transport = "TLS"
            stt = SendMailByNet(SmtpServer, ServerPort, UseSSL, SmtpUserName, SmtpPassword, MailFrom, toAdr, "", "", MailSubject, MailBody, CharSet)
        Else
            Transport = "SSL"
            stt = SendMailByCDO(SmtpServer, ServerPort, UseSSL, SmtpUserName, SmtpPassword, MailFrom, toAdr, "", "", MailSubject, MailBody, CharSet)
        End If
        ' Any non-empty result counts as failure, so the TCP sender is tried with the same
        ' arguments. stt then holds only the TCP result, which alone decides success below.
        If stt <> "" Then
            err &= stt
            Transport = "SSL/TLS"
            stt = SendMailByTcp(SmtpServer, ServerPort, UseSSL, SmtpUserName, SmtpPassword, MailFrom, toAdr, "", "", MailSubject, MailBody, CharSet)
            If stt <> "" Then err &= vbCrLf & stt
        End If
        ' Cleared on every call, so a call without ByPopup leaves no text from an earlier send.
        MailSent = ""
        If ByPopup Then
            If stt = "" Then
                MailSent = "[" & My.Resources.Mail_Send_Success & "]" & vbCrLf & toAdr & vbCrLf
            Else
                MailSent = "[" & My.Resources.Mail_Send_Failure & " (" & err & ")]" & vbCrLf & toAdr & vbCrLf
                MyMsgBox(My.Resources.Mail_Send_Failure & vbCrLf & "[Server: " & SmtpServer & "; Port: " & ServerPort.ToString & "; TLS/SSL: " & UseSSL.ToString & "]" & vbCrLf & "(" & err & ")" & vbCrLf & toAdr, MsgBoxStyle.OkOnly, AppName)
            End If
        End If

        ' With ByPopup off, MailSent is empty and the entry starts directly with the timestamped
        ' header.
        If CheckLog Then
            If MailSent <> "" Then LogString = MailSent & vbCrLf
            LogString &= "=== Mail (" & Now.ToString("yyyy/MM/dd HH:mm:ss") & ") ===" & vbCrLf
            LogString &= "To: " & toAdr & vbCrLf & "From: " & MailFrom & vbCrLf & "Server: " & SmtpServer & ", Port: " & ServerPort.ToString & ", " & Transport & ": " & UseSSL.ToString & vbCrLf & "Body:" & vbCrLf & MailBody
            If stt = "" Then
                LogString &= "=== Mail Sent" & vbCrLf & vbCrLf
            Else
                LogString &= "=== Error in Sending Mail" & vbCrLf & "(" & err & ")" & vbCrLf & vbCrLf
            End If
            LogText &= LogString
        End If

    End Sub

    ''' <summary>
    ''' Sends through System.Net.Mail and returns an empty string on success or the exception
    ''' message tagged " - NET". Each To entry must parse as a MailAddress, or the whole send fails
    ''' with that exception.
    ''' </summary>
    Private Function SendMailByNet(ByRef sServer As String, ByRef sPort As Short, ByRef sSSL As Boolean, ByRef sUserName As String, ByRef sPassword As String, ByRef mFrom As String, ByRef mTo As String, ByRef mCc As String, ByRef mBcc As String, ByRef mSubject As String, ByRef mBody As String, Optional mCharSet As String = "", Optional mAddFile As Object = Nothing) As String
        Dim i As Integer
        Dim mail As New SmtpClient
        Dim msg As New MailMessage()
        Try
            mail.Host = sServer
            mail.Credentials = New NetworkCredential(sUserName, sPassword)
            mail.Port = sPort
            mail.EnableSsl = sSSL
            mail.Timeout = 20000
            ' With no character set given, a ja-JP current culture selects ISO-2022-JP for subject
            ' and body, and any other culture selects UTF-8. The same rule is repeated in the CDO
            ' and TCP senders.
            If mCharSet = "" Then
                If System.Globalization.CultureInfo.CurrentCulture.Name = System.Globalization.CultureInfo.CreateSpecificCulture("ja-JP").Name Then
                    mCharSet = "ISO-2022-JP"
                Else
                    mCharSet = "UTF-8"
                End If
            End If
            Dim cs As Encoding = Encoding.GetEncoding(mCharSet)
            msg.SubjectEncoding = cs
            msg.BodyEncoding = cs
            msg.From = New MailAddress(mFrom)
            ' Entries are split on commas and empty ones skipped. For example, "a@x,,b@y" yields
            ' two recipients.
            Dim adArr As String() = Split(mTo, ",")
            For i = 0 To adArr.Length - 1
                If adArr(i) <> "" Then msg.To.Add(New MailAddress(adArr(i)))
            Next

            msg.Subject = mSubject
            msg.Body = mBody

            'https://docs.microsoft.com/ja-jp/dotnet/api/system.net.servicepointmanager.servercertificatevalidationcallback?view=net-5.0
            Dim CertificateValidation As New RemoteCertificateValidationCallback(
                Function(ByVal se As Object,
                ByVal cert As System.Security.Cryptography.X509Certificates.X509Certificate,
                ByVal chain As System.Security.Cryptography.X509Certificates.X509Chain,
                ByVal sslerror As System.Net.Security.SslPolicyErrors) sslerror = System.Net.Security.SslPolicyErrors.None
                )
            ' This callback is process-wide on ServicePointManager and accepts a server
            ' certificate only when there are no SSL policy errors. It is set back to Nothing in
            ' the cleanup block below.
            ServicePointManager.ServerCertificateValidationCallback = CertificateValidation

            mail.Send(msg)
        Catch ex As Exception
            Return ex.Message & " - NET"
        End Try

        ' Reached only after a successful Send, because the Catch above returns directly.
        Try
            msg.Dispose()
            mail = Nothing
            ServicePointManager.ServerCertificateValidationCallback = Nothing
        Catch
        End Try

        Return ""
    End Function

    ''' <summary>
    ''' Sends through a CDO.Message configured to use an SMTP port with basic authentication.
    ''' Returns an empty string on success or the exception message tagged " - CDO".
    ''' </summary>
    Private Function SendMailByCDO(ByRef sServer As String, ByRef sPort As Short, ByRef sSSL As Boolean, ByRef sUserName As String, ByRef sPassword As String, ByRef mFrom As String, ByRef mTo As String, ByRef mCc As String, ByRef mBcc As String, ByRef mSubject As String, ByRef mBody As String, Optional mCharSet As String = "", Optional mAddFile As Object = Nothing) As String
        'https://docs.microsoft.com/ja-jp/archive/blogs/dsui/send-a-mime-encoded-email-with-cdo
        'https://docs.microsoft.com/ja-jp/exchange/client-developer/legacy-protocols/how-to-send-mail-using-cdo-for-windows-2000
        'http://msdn.microsoft.com/ja-jp/activerecording/samples/cdo/api_contents.htm

        Dim msg As New CDO.Message

        If mCharSet = "" Then
            If System.Globalization.CultureInfo.CurrentCulture.Name = System.Globalization.CultureInfo.CreateSpecificCulture("ja-JP").Name Then
                mCharSet = "iso-2022-jp"
            Else
                mCharSet = "utf-8"
            End If
        End If
        Try
            With msg
                With .Configuration.Fields
                    ' Each configuration field is keyed by its CDO schema name. The connection
                    ' timeout is in seconds, here 60.
                    .Item("http://schemas.microsoft.com/cdo/configuration/sendusing").Value = CDO.CdoSendUsing.cdoSendUsingPort
                    .Item("http://schemas.microsoft.com/cdo/configuration/smtpserver").Value = sServer
                    .Item("http://schemas.microsoft.com/cdo/configuration/smtpserverport").Value = sPort
                    .Item("http://schemas.microsoft.com/cdo/configuration/smtpconnectiontimeout").Value = 60
                    .Item("http://schemas.microsoft.com/cdo/configuration/smtpauthenticate").Value = CDO.CdoProtocolsAuthentication.cdoBasic
                    .Item("http://schemas.microsoft.com/cdo/configuration/smtpusessl").Value = sSSL
                    .Item("http://schemas.microsoft.com/cdo/configuration/sendusername").Value = sUserName
                    .Item("http://schemas.microsoft.com/cdo/configuration/sendpassword").Value = sPassword
                    .Item("http://schemas.microsoft.com/cdo/configuration/languagecode").Value = mCharSet
                    ' Update commits the field values to the configuration; fields set without it
                    ' are not applied to Send.
                    .Update()
                End With

                'https://docs.microsoft.com/ja-jp/dotnet/visual-basic/developing-apps/programming/computer-resources/how-to-send-c-dt-in-the-subject-line-of-e-mail-using-cdo
                '実行環境のシステム設定に影響されないように、マニュアルでMIMEエンコーディングを行う。
                .MimeFormatted = True
                .From = mFrom
                .To = mTo
                ' Cc and Bcc are set only when non-empty. To is passed through as the whole
                ' comma-separated string.
                If mCc <> "" Then .CC = mCc
                If mBcc <> "" Then .BCC = mBcc
                .Subject = mSubject
                .TextBody = mBody
                ' The body part charset is set after TextBody so the body text is encoded in the
                ' chosen character set.
                .TextBodyPart.Charset = mCharSet
                .Send()
            End With
        Catch ex As Exception
            Return ex.Message & " - CDO"
        End Try

        Try
            msg = Nothing
        Catch
        End Try

        Return ""
    End Function

    ''' <summary>
    ''' Runs an SMTP session directly over a TcpClient, optionally wrapped in SslStream. Returns an
    ''' empty string on success; on failure it returns the server reply with a bracketed step name,
    ''' or an exception message tagged with stage.
    ''' </summary>
    Private Function SendMailByTcp(ByVal serv As String, ByVal port As Integer, ByVal ssl As Boolean, ByVal user As String, ByVal pass As String, ByVal frmadr As String, ByVal toadr As String, ByVal ccadr As String, ByVal bccadr As String, ByVal subj As String, ByVal body As String, Optional ByVal cset As String = "") As String

        ' stage names the step in progress, so an exception message tells where the session broke,
        ' for example "... - TCP [EHLO]".
        Dim res As String = "", stage As String = ""
        If cset = "" Then
            If System.Globalization.CultureInfo.CurrentCulture.Name = System.Globalization.CultureInfo.CreateSpecificCulture("ja-JP").Name Then
                cset = "ISO-2022-JP"
            Else
                cset = "UTF-8"
            End If
        End If
        Dim client As System.Net.Sockets.TcpClient = Nothing
        Try
            Dim stm As Object
            Dim hostname As String = System.Net.Dns.GetHostName
            stage = "SMTP server"
            client = New System.Net.Sockets.TcpClient
            ' Connect resolves serv and blocks until connected or failed; failure lands in the
            ' Catch with stage "SMTP server".
            client.Connect(serv, port)

            stage = "GetStream"
            stm = client.GetStream()

            ' On port 587 the greeting, EHLO and STARTTLS are exchanged in plain text before the
            ' stream is wrapped below. EHLO is repeated inside the encrypted stream.
            If port = 587 Then

                stage = "Get Response"
                res = StreamWriteAndRead(stm, "", cset)
                If Not res.StartsWith("2") Then
                    Return res & " [Response]"
                End If

                stage = "EHLO"
                res = StreamWriteAndRead(stm, "EHLO " & hostname & vbCrLf, cset)
                If Not res.StartsWith("2") Then
                    Return res & " [EHLO]"
                End If

                stage = "Send STARTTLS"
                ' The STARTTLS reply goes into its own variable so res keeps the EHLO reply, whose
                ' capability list later decides between PLAIN and LOGIN unless EHLO is repeated.
                Dim tlsReply As String = StreamWriteAndRead(stm, "STARTTLS" & vbCrLf, cset)
                If Not tlsReply.StartsWith("2") Then
                    Return tlsReply & " [TLS]"
                End If

            End If

            ' The SslStream wraps the raw network stream from client.GetStream(), not stm. On port
            ' 587 this is the channel that STARTTLS has just prepared. AuthenticateAsClient checks
            ' the certificate against serv through customCertValidation.
            If ssl Then
                stage = "Set SSL"
                System.Net.ServicePointManager.ServerCertificateValidationCallback =
                New System.Net.Security.RemoteCertificateValidationCallback(AddressOf customCertValidation)
                stm = New SslStream(client.GetStream(), False,
                    AddressOf customCertValidation)
                stm.AuthenticateAsClient(serv)
                System.Net.ServicePointManager.ServerCertificateValidationCallback = Nothing
            End If

            ' On ports other than 587 the greeting is read only now, so with ssl set it arrives
            ' inside the TLS session, as on an implicit-TLS port.
            If port <> 587 Then

                stage = "Get Response"
                res = StreamWriteAndRead(stm, "", cset)
                If Not res.StartsWith("2") Then
                    Return res & " [Response]"
                End If

            End If

            ' On port 587 EHLO is sent again inside the encrypted stream, as the server has
            ' forgotten the one sent before STARTTLS.
            If port <> 587 Or ssl Then

                stage = "EHLO"
                res = StreamWriteAndRead(stm, "EHLO " & hostname & vbCrLf, cset)
                If Not res.StartsWith("2") Then
                    Return res & " [EHLO]"
                End If

            End If

            Dim strb As String
            ' The method is chosen from the last EHLO reply text. PLAIN is preferred when both
            ' appear. Position 0 is never a match, since the reply starts with a status code.
            If res.IndexOf("PLAIN") > 0 Then

                stage = "Send AUTH PLAIN"
                res = StreamWriteAndRead(stm, "AUTH PLAIN" & vbCrLf, cset)
                ' A 502 reply to AUTH skips the credential exchange and the session continues
                ' without authentication. Any other non-3xx reply ends the send.
                If Not res.StartsWith("502") Then
                    If Not res.StartsWith("3") Then
                        Return res & " [AUTH PLAIN]"
                    End If

                    ' PLAIN credentials are authorization identity, login name and password,
                    ' separated by NUL characters. Here both identities are user.
                    strb = user & vbNullChar & user & vbNullChar & pass
                    stage = "AUTH PLAIN, ID PW"
                    res = StreamWriteAndRead(stm, EncodeBase64(strb, cset) & vbCrLf, cset)
                    If Not res.StartsWith("2") Then
                        Return res & " [ID, PW]"
                    End If
                End If

            ElseIf res.IndexOf("LOGIN") > 0 Then

                stage = "Send AUTH LOGIN"
                res = StreamWriteAndRead(stm, "AUTH LOGIN" & vbCrLf, cset)
                If Not res.StartsWith("502") Then
                    If Not res.StartsWith("3") Then
                        Return res & " [AUTH LOGIN]"
                    End If

                    ' LOGIN sends the Base64 user name and password as two separate lines. The
                    ' user name step expects a 3xx continuation, and the password step expects
                    ' 2xx.
                    stage = "AUTH LOGIN, ID"
                    res = StreamWriteAndRead(stm, EncodeBase64(user, cset) & vbCrLf, cset)
                    If Not res.StartsWith("3") Then
                        Return res & " [ID]"
                    End If

                    stage = "AUTH LOGIN, PW"
                    res = StreamWriteAndRead(stm, EncodeBase64(pass, cset) & vbCrLf, cset)
                    If Not res.StartsWith("2") Then
                        Return res & " [PW]"
                    End If
                End If

            Else

                ' Neither PLAIN nor LOGIN was advertised, so the EHLO reply is returned. Being
                ' non-empty, the caller treats it as failure.
                Return res

            End If

            Dim i As Integer, madr As String, ato As String()

            stage = "Send Mail Address & Body"
            ' The list is trimmed as a whole and then per entry; empty entries are skipped. madr
            ' joins the entries with ", " for the To header.
            If toadr <> "" Then toadr = toadr.Trim()
            ' Splitting "a@x, b@y" gives "a@x" and " b@y". The loop trims the second to "b@y" and
            ' builds madr "a@x, b@y".
            ato = toadr.Split(","c)
            madr = ""
            For i = 0 To ato.Length - 1
                If ato(i) <> "" Then ato(i) = ato(i).Trim()
                If ato(i) = "" Then Continue For
                If madr <> "" Then madr &= ", "
                madr &= ato(i)
            Next

            ' Each recipient gets its own MAIL FROM, RCPT TO and DATA transaction on the same
            ' connection. Every copy carries the full madr To header, and the first rejected step
            ' stops the remaining recipients.
            For i = 0 To ato.Length - 1
                Dim toa As String = ato(i)
                If toa = "" Then Continue For
                If frmadr <> "" Then frmadr = frmadr.Trim()
                ' MailAddress parsing reduces a display form such as "Name <a@x>" to the bare
                ' address the envelope needs. The From header below keeps frmadr as given.
                Dim fromAddr As String = New System.Net.Mail.MailAddress(frmadr).Address

                'From:Toの確認
                res = StreamWriteAndRead(stm, "MAIL FROM:<" & fromAddr & ">" & vbCrLf, cset)
                If Not res.StartsWith("2") Then
                    Return res & " [MAIL FROM]"
                End If

                res = StreamWriteAndRead(stm, "RCPT TO:<" & toa & ">" & vbCrLf, cset)
                If Not res.StartsWith("2") Then
                    Return res & " [RCPT TO]"
                End If

                'Body送信
                res = StreamWriteAndRead(stm, "DATA" & vbCrLf, cset)
                ' The expected reply is 354, a 3xx code, but a 2xx reply is accepted as well.
                If Not res.StartsWith("2") And Not res.StartsWith("3") Then
                    Return res & " [DATA]"
                End If

                ' Header lines are built by hand. The subject is MIME-encoded, while From and To
                ' go out as plain text.
                Dim mailText As String = "From: " & frmadr & vbCrLf
                mailText &= "To: " & madr & vbCrLf
                mailText &= "Subject: " & EncodeMimeHeader(subj, cset) & vbCrLf
                mailText &= "MIME-Version: 1.0" & vbCrLf
                mailText &= "Content-Type: text/plain; charset=""" & cset & """" & vbCrLf
                ' ISO-2022-JP is 7-bit text; other character sets such as UTF-8 carry 8-bit bytes.
                mailText &= "Content-Transfer-Encoding: " & If(cset.ToUpper = "ISO-2022-JP", "7bit", "8bit") & vbCrLf & vbCrLf
                mailText &= body & vbCrLf
                ' Dot-stuffing: every line starting with "." gets one more, e.g. "a" CRLF ".b"
                ' turns into "a" CRLF "..b". It must run before the terminator is appended, or
                ' the terminator would be doubled too.
                mailText = mailText.Replace(vbCrLf & ".", vbCrLf & "..")
                mailText &= vbCrLf & "." & vbCrLf

                ' The whole message, headers, body and terminator, is written in one call, and
                ' only the final reply after the terminating dot is checked.
                res = StreamWriteAndRead(stm, mailText, cset)
                If Not res.StartsWith("2") Then
                    Return res & " [Body]"
                End If
            Next

            'QUIT送信
            stage = "Send QUIT"
            ' A non-2xx reply to QUIT is reported as failure even though every message was already
            ' accepted.
            res = StreamWriteAndRead(stm, "QUIT" & vbCrLf, cset)
            If Not res.StartsWith("2") Then
                Return res & " [QUIT]"
            End If

        Catch ex As Exception
            ' The Finally below closes the client on every path, including the early Returns.
            Return ex.Message & " - TCP [" & stage & "]"
        Finally
            ' Closing the client closes its stream too.
            If client IsNot Nothing Then client.Close()
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Writes req encoded in cst, if any, then returns the text of a single Read from stm. stm is
    ''' late-bound, so a NetworkStream or an SslStream both work.
    ''' </summary>
    Private Function StreamWriteAndRead(ByVal stm As Object, ByVal req As String, ByVal cst As String) As String
        Dim res As String = ""
        Try
            ' An empty req makes this a pure read, which is how the server greeting is fetched.
            If req <> "" Then
                Dim sendBytes As Byte() = Encoding.GetEncoding(cst).GetBytes(req)
                stm.Write(sendBytes, 0, sendBytes.Length)
                stm.Flush()
            End If
            '受信
            Dim resBytes(1024 * 1024 - 1) As Byte
            ' One Read returns whatever has arrived so far, up to 1 MiB. A reply split across
            ' packets yields only its first part here.
            Dim resSize As Integer = stm.Read(resBytes, 0, resBytes.Length)
            If resSize > 0 Then
                ' Shrinking the array to resSize keeps trailing zero bytes out of the decoded
                ' string. A zero-byte read means the connection closed and gives "Read Error". An
                ' exception gives its message. Neither starts with a digit, so callers checking
                ' the status code treat both as failure.
                ReDim Preserve resBytes(resSize - 1)
                res = Encoding.GetEncoding(cst).GetString(resBytes)
            Else
                res = "Read Error"
            End If
        Catch ex As Exception
            res = ex.Message
        End Try
        Return res
    End Function

    ''' <summary>
    ''' Base64 of str's bytes in the given character set; an empty str gives an empty string. For
    ''' example, "Hi" in UTF-8 gives "SGk=".
    ''' </summary>
    Private Function EncodeBase64(ByVal str As String, ByVal cst As String) As String
        If str = "" Then Return ""
        Dim cs As Encoding = Encoding.GetEncoding(cst)
        Return Convert.ToBase64String(cs.GetBytes(str))
    End Function

    ''' <summary>
    ''' Wraps the whole string in one MIME encoded word of the form =?charset?B?base64?=. For
    ''' example, "Hi" with UTF-8 gives "=?UTF-8?B?SGk=?=". Long subjects are not split into several
    ''' words.
    ''' </summary>
    Private Function EncodeMimeHeader(ByVal str As String, ByVal cst As String) As String
        If str = "" Then Return ""
        Dim cs As Encoding = Encoding.GetEncoding(cst)
        Return "=?" & cst & "?B?" & Convert.ToBase64String(cs.GetBytes(str)) & "?="
    End Function

    ''' <summary>
    ''' Accepts a server certificate only when SslPolicyErrors reports no problem, such as a name
    ''' mismatch or an untrusted chain.
    ''' </summary>
    Private Shared Function customCertValidation(ByVal sender As Object, ByVal cert As X509Certificate, ByVal chain As X509Chain, ByVal errors As SslPolicyErrors) As Boolean
        Return errors = SslPolicyErrors.None
    End Function

#End Region

#Region "NTP Client Function"

    ''' <summary>
    ''' Sends one 48-byte NTP request to a fixed public time host on UDP port 123 and converts the
    ''' reply to local time. Failing to send or receive within the timeouts returns the 1900/01/01
    ''' base date as is.
    ''' </summary>
    Private Function getNTPtime() As DateTime
        Dim ipe As New System.Net.IPEndPoint(System.Net.IPAddress.Any, 0)
        ' NTP counts seconds from 1900-01-01 UTC, so this doubles as the epoch for the conversion
        ' and as the failure result.
        Dim dval As DateTime = "1900/01/01"
        ' Binding to IPAddress.Any with port 0 lets the system pick a free local port for the
        ' reply.
        Dim soc As New System.Net.Sockets.UdpClient(ipe)
        Dim snd(47) As Byte
        snd(0) = 11
        soc.Client.SendTimeout = 5000
        Try
            soc.Send(snd, snd.GetLength(0), "time.windows.com", 123)
        Catch
            Return dval
        End Try
        soc.Client.ReceiveTimeout = 10000
        Dim rcv As Byte()
        Try
            rcv = soc.Receive(ipe)
        Catch
            Return dval
        End Try
        If soc.Client.ReceiveBufferSize < 1 Then Return dval

        Dim val As Int64
        ' Bytes 40 to 43 of an NTP reply hold the big-endian whole-second part of the server's
        ' transmit timestamp. The fraction in bytes 44 to 47 is ignored.
        val = CLng(rcv(40) * 2 ^ 24 + rcv(41) * 2 ^ 16 + rcv(42) * 2 ^ 8 + rcv(43))
        ' Splits seconds into days, hours, minutes and seconds. For example, 90061 gives d = 1, a
        ' remainder of 3661, so h = 1, m = 1 and s = 1.
        Dim d As Int64 = val \ 86400
        Dim h As Int64 = (val Mod 86400) \ 3600
        Dim m As Int64 = ((val Mod 86400) Mod 3600) \ 60
        Dim s As Int64 = ((val Mod 86400) Mod 3600) Mod 60

        dval = dval.AddDays(d)
        dval = dval.AddHours(h)
        dval = dval.AddMinutes(m)
        dval = dval.AddSeconds(s)

        'UTC⇒ローカル時刻 変換
        dval = dval.Add(TimeZone.CurrentTimeZone.GetUtcOffset(dval))
        Return dval
    End Function

#End Region

    ''' <summary>
    ''' Which neighbouring cell an edit-graph cell was reached from: above means one character of
    ''' the new string, left one of the old, diagonal a matching pair.
    ''' </summary>
    Private Enum Direction As Integer
        fromAbove = 0
        fromLeft = 1
        fromDiagonal = 2
    End Enum

    Public Delegate Function DownloadStringAsyncDelegate(ByVal j As Integer) As String

    ''' <summary>
    ''' One edit-graph cell: the shortest path length from the origin and the direction of its last
    ''' step.
    ''' </summary>
    Private Structure Node
        Public dist As Integer
        Public dir As Direction
    End Structure

    '巡回中に作成する通知メッセージ
    Private UpdMsg As String
    '既定のウェブブラウザーのパス
    Private DefaultWebBrowser As String

    ''' <summary>
    ''' 2行の文字単位の編集グラフ。第1添字は新しい行、第2添字は旧い行の文字数で、
    ''' dist は (0, 0) からの最短経路長、dir はその経路で来た方向。
    ''' </summary>
    Private Function MakeEditGraph(ByVal oldStr As String, ByVal newStr As String) As Node(,)
        ' VB array bounds are inclusive, so the graph has (newStr.Length + 1) by (oldStr.Length +
        ' 1) cells. Row 0 and column 0 stand for empty prefixes.
        Dim graph(newStr.Length, oldStr.Length) As Node
        For i As Integer = 0 To newStr.Length
            For j As Integer = 0 To oldStr.Length
                With graph(i, j)
                    ' The first row and column can only be reached by straight moves, so their
                    ' distance equals the index.
                    If i = 0 Then
                        .dist = j
                        .dir = Direction.fromLeft
                    ElseIf j = 0 Then
                        .dist = i
                        .dir = Direction.fromAbove
                    ElseIf newStr(i - 1) = oldStr(j - 1) Then
                        .dist = graph(i - 1, j - 1).dist
                        .dir = Direction.fromDiagonal
                    ElseIf graph(i - 1, j).dist <= graph(i, j - 1).dist Then
                        .dist = graph(i - 1, j).dist + 1
                        .dir = Direction.fromAbove
                    Else
                        .dist = graph(i, j - 1).dist + 1
                        .dir = Direction.fromLeft
                    End If
                End With
            Next
        Next
        Return graph
    End Function

End Class
