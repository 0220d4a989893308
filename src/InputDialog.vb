''' <summary>
''' The OK button stores the typed text in InputText, returns OK and closes.
''' </summary>
Public Class InputDialog

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click

        InputText = txtInput.Text
        DialogResult = DialogResult.OK

        Close()

    End Sub
End Class
