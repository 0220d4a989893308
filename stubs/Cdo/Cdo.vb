' Stands in for CDO for Windows 2000 (cdosys.dll, COM), which does not exist here: CDO.Message
' sends its message over SMTP through System.Net.Mail.SmtpClient with the configured server, port,
' SSL, authentication and timeout; CDO.MessageClass.CreateMHTMLBody fetches a page and builds an
' MHTML (multipart/related) document of it, which GetStream hands out as an ADODB.Stream.
Imports System.Net
Imports System.Net.Mail
Imports System.Text

Namespace CDO

    Public Enum CdoSendUsing
        cdoSendUsingPort = 2
    End Enum

    Public Enum CdoProtocolsAuthentication
        cdoBasic = 1
    End Enum

    Public Enum CdoMHTMLFlags
        cdoSuppressAll = 31
    End Enum

    Public Class Field
        Public Property Value As Object
    End Class

    Public Class Fields
        Private ReadOnly Items As New Dictionary(Of String, Field)(StringComparer.OrdinalIgnoreCase)

        Public ReadOnly Property Item(name As String) As Field
            Get
                If Not Items.ContainsKey(name) Then Items(name) = New Field
                Return Items(name)
            End Get
        End Property

        ''' <summary>
        ''' Does nothing: Setting reads the fields directly, so a value counts as soon as it is
        ''' assigned, whereas CDO applies field changes only when Update is called.
        ''' </summary>
        Public Sub Update()
        End Sub

        ' The value of a configuration field, or Nothing when it was never set.
        Friend Function Setting(name As String) As Object
            Return Item("http://schemas.microsoft.com/cdo/configuration/" & name).Value
        End Function
    End Class

    Public Class Configuration
        Public ReadOnly Property Fields As New Fields
    End Class

    Public Class BodyPart
        Public Property Charset As String
    End Class

    Public Class Message
        Public ReadOnly Property Configuration As New Configuration
        Public ReadOnly Property TextBodyPart As New BodyPart
        Public Property MimeFormatted As Boolean
        Public Property From As String
        Public Property [To] As String
        Public Property CC As String
        Public Property BCC As String
        Public Property Subject As String
        Public Property TextBody As String

        Public Sub Send()
            Dim f As Fields = Configuration.Fields
            Using msg As New MailMessage(), client As New SmtpClient(CStr(f.Setting("smtpserver")), CInt(If(f.Setting("smtpserverport"), 25)))
                client.EnableSsl = CBool(If(f.Setting("smtpusessl"), False))
                client.Timeout = CInt(If(f.Setting("smtpconnectiontimeout"), 30)) * 1000
                If CInt(If(f.Setting("smtpauthenticate"), 0)) = CdoProtocolsAuthentication.cdoBasic Then
                    client.Credentials = New NetworkCredential(CStr(f.Setting("sendusername")), CStr(f.Setting("sendpassword")))
                End If
                Dim cs As Encoding = Encoding.GetEncoding(If(TextBodyPart.Charset, "utf-8"))
                msg.From = New MailAddress(From)
                If [To] <> "" Then msg.To.Add([To])
                If CC <> "" Then msg.CC.Add(CC)
                If BCC <> "" Then msg.Bcc.Add(BCC)
                msg.Subject = Subject
                msg.SubjectEncoding = cs
                msg.Body = TextBody
                msg.BodyEncoding = cs
                client.Send(msg)
            End Using
        End Sub
    End Class

    Public Class MessageClass
        Inherits Message

        Private Mhtml As Byte()

        ''' <summary>
        ''' The flags argument is ignored and only the page itself is stored, never its images or
        ''' other resources, which matches cdoSuppressAll but not other flag values.
        ''' </summary>
        Public Sub CreateMHTMLBody(url As String, flags As CdoMHTMLFlags, userName As String, password As String)
            Dim page As Byte(), type As String
            Using wc As New WebClient()
                If userName <> "" Then wc.Credentials = New NetworkCredential(userName, password)
                page = wc.DownloadData(url)
                type = If(wc.ResponseHeaders(HttpResponseHeader.ContentType), "text/html")
            End Using
            Dim boundary As String = "----=_NextPart_" & Guid.NewGuid().ToString("N")
            Dim sb As New StringBuilder()
            sb.Append("MIME-Version: 1.0" & vbCrLf)
            sb.Append("Content-Type: multipart/related; type=""text/html""; boundary=""" & boundary & """" & vbCrLf & vbCrLf)
            sb.Append("This is a multi-part message in MIME format." & vbCrLf & vbCrLf)
            sb.Append("--" & boundary & vbCrLf)
            sb.Append("Content-Type: " & type & vbCrLf)
            sb.Append("Content-Transfer-Encoding: base64" & vbCrLf)
            sb.Append("Content-Location: " & url & vbCrLf & vbCrLf)
            sb.Append(Convert.ToBase64String(page, Base64FormattingOptions.InsertLineBreaks) & vbCrLf & vbCrLf)
            sb.Append("--" & boundary & "--" & vbCrLf)
            Mhtml = Encoding.UTF8.GetBytes(sb.ToString())
        End Sub

        Public Function GetStream() As ADODB.Stream
            Return New ADODB.Stream(Mhtml)
        End Function
    End Class

End Namespace

Namespace ADODB

    Public Enum SaveOptionsEnum
        adSaveCreateOverWrite = 2
    End Enum

    Public Class Stream
        Private Data As Byte()

        Friend Sub New(data As Byte())
            Me.Data = data
        End Sub

        ''' <summary>
        ''' The options argument is ignored and the file is always overwritten, as with
        ''' adSaveCreateOverWrite.
        ''' </summary>
        Public Sub SaveToFile(fileName As String, options As SaveOptionsEnum)
            IO.File.WriteAllBytes(fileName, Data)
        End Sub

        Public Sub Close()
            Data = Nothing
        End Sub
    End Class

End Namespace
