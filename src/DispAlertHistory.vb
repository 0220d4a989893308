''' <summary>
''' Window for the alert history; its Close button simply closes it.
''' </summary>
Public Class DispAlertHistory

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click

        Close()

    End Sub
End Class
