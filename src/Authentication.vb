''' <summary>
''' Shows the user name and password held in URL(0) and copies edits back only when OK is clicked.
''' </summary>
Public Class Authentication
    Private Sub Authentication_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        txtUserName.Text = URL(0).UserName
        txtPassword.Text = URL(0).Password

    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        URL(0).UserName = txtUserName.Text
        URL(0).Password = txtPassword.Text

        Close()
        Dispose()

    End Sub

    ''' <summary>
    ''' Closes without copying the text boxes back, so URL(0) keeps its earlier credentials.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        Close()
        Dispose()

    End Sub


End Class
