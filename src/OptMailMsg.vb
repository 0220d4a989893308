' Dialog whose OK button copies both text boxes into URL(0) before closing, while Cancel closes
' without touching URL(0).
Imports Microsoft.Web.WebView2.WinForms


Public Class OptMailMsg

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        URL(0).OptMail = txtAdditionalMailTo.Text
        URL(0).OptMsg = txtAdditionalComment.Text
        ' The form is disposed right after closing.
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
        Me.Dispose()
    End Sub
End Class
