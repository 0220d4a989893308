' Handles the registration dialog: OK is enabled only while the key box has text. A matching key
' marks the user registered, writes a value named by KeyName under a current-user registry key,
' and deletes a data file under the roaming application-data folder before closing. A wrong key
' shows a message and leaves the dialog open.
Imports Microsoft.Win32
Imports System.IO

Public Class License

    Private Sub License_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Running the text-change handler once disables OK while the key box starts empty.
        txtKey_TextChanged(sender, e)

    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        ' Surrounding spaces in the typed key are ignored.
        If txtKey.Text.Trim.Equals("kg1141") Then
            MyMsgBox(My.Resources.Resources.Regist_Success, MsgBoxStyle.OkOnly, AppName)
            RegisteredUser = True
            Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\Microsoft\Shell", KeyName, "130330401392764865")
            Dim keyfilepath As String
            keyfilepath = Environ("APPDATA") & "\Microsoft\System\mkhcbw.dat"
            If File.Exists(keyfilepath) Then
                Try
                    ' A failed delete is ignored, because registration has already been recorded.
                    File.Delete(keyfilepath)
                Catch ex As Exception
                End Try
            End If
            Me.Close()
            Me.Dispose()
            Exit Sub
        Else
            MyMsgBox(My.Resources.Resources.Wrong_Key, MsgBoxStyle.OkOnly, AppName)
            Exit Sub
        End If

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        Me.Close()
        Me.Dispose()

    End Sub

    Private Sub lblShareReg_Click(sender As Object, e As EventArgs) Handles lblShareReg.Click

        Try
            Process.Start("http://www.vector.co.jp/")
        Catch ex As Exception
            MyMsgBox(ex.Message, vbOKOnly, AppName)
            Exit Sub
        End Try

    End Sub

    Private Sub txtKey_TextChanged(sender As Object, e As EventArgs) Handles txtKey.TextChanged

        If txtKey.Text = "" Then
            btnOK.Enabled = False
        Else
            btnOK.Enabled = True
        End If

    End Sub
End Class
