''' <summary>
''' Form for editing message settings: Save copies the header, body, subject, font size and old-page
''' link option into shared variables and sets SettingChanged, Cancel closes without storing
''' anything, and Default refills only the three text boxes.
''' </summary>
Public Class MessageFormat

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
        MyBase.Dispose()
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        MsgHeader = txtMessageHeader.Text
        ' 最後の行の改行が１行の改行になってしまうのを防ぐ
        txtMessageBody.Text = txtMessageBody.Text.Replace(vbCrLf, vbLf) _
                                                 .TrimEnd(vbLf) _
                                                 .Replace(vbLf, vbCrLf)
        ' The body was trimmed just above, so "A\r\n\r\n" is stored as "A".
        MsgBody = txtMessageBody.Text
        MailSbj = txtMailSubject.Text
        MsgFontSize = udFontSize.Value
        LinkOldPage = chkLinkOldPage.Checked
        SettingChanged = True
        ' 終了する
        Me.Close()
        MyBase.Dispose()
    End Sub

    Private Sub btnDefalut_Click(sender As Object, e As EventArgs) Handles btnDefalut.Click
        txtMessageHeader.Text = MsgHeaderDefault
        ' The default body writes line breaks as literal "\n" text, which becomes CRLF for
        ' display.
        txtMessageBody.Text = MsgBodyDefault.Replace("\n", vbCrLf)
        txtMailSubject.Text = MailSbjDefault
    End Sub

    Private Sub MessageFormat_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' 右クリックメニューを表示しないようにする
        udFontSize.ContextMenu = New System.Windows.Forms.ContextMenu()
    End Sub
End Class
