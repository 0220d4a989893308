''' <summary>
''' Dialog whose buttons close it, open other tools, or start a version check. The Register button
''' shows the License dialog modally, then closes this window only if RegisteredUser is true once
''' that dialog returns. The About button opens ReadMe.txt from AppPath through the shell and shows
''' any failure in a message box. The version-check button first calls GetNetworkStatus, and a
''' non-empty result is shown and stops before CheckVersion(True) runs.
''' </summary>
Public Class Version

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub btnRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegister.Click
        Dim l As New License()
        l.ShowDialog(Me)
        l.Dispose()

        If RegisteredUser Then
            Me.Close()
            Me.Dispose()
        End If

    End Sub

    Private Sub btnAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbout.Click
        Try
            System.Diagnostics.Process.Start(AppPath + "ReadMe.txt")
        Catch ex As Exception
            MyMsgBox(ex.Message, MsgBoxStyle.OkOnly, AppName)
        End Try
    End Sub

    Private Sub btnCheckVersionUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckVersionUp.Click
        Dim GetStatusResult As String = GetNetworkStatus("http://www.vector.co.jp/")
        If GetStatusResult <> "" Then
            MyMsgBox(GetStatusResult, MsgBoxStyle.OkOnly, AppName)
            Exit Sub
        End If
        Call CheckVersion(True)

    End Sub

End Class
