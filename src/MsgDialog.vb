''' <summary>
''' Shows a message dialog whose OK and Cancel buttons set the matching DialogResult, then close and
''' dispose the form. Ctrl+C copies the message text to the clipboard.
''' </summary>
Public Class MsgDialog

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click

        DialogResult = DialogResult.OK

        Close()
        Me.Dispose()

    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click

        DialogResult = DialogResult.Cancel

        Close()
        Me.Dispose()

    End Sub

    Private Sub btnNo_Click(sender As Object, e As EventArgs)

        DialogResult = DialogResult.No

        Me.Close()
        Me.Dispose()

    End Sub

    Private Sub MsgDialog_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.C Then
            ' The masked value equals Control only when Control is the sole modifier, so
            ' Ctrl+Shift+C copies nothing.
            If (e.KeyData And e.Modifiers) = Keys.Control Then
                Clipboard.Clear()                              ' OSのクリップボードをクリア
                Clipboard.SetText(lblMsg.Text)                 ' OSのクリップボードにコピー
            End If
        End If

    End Sub
End Class
