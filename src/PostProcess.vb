''' <summary>
''' Dialog for editing the post-processing settings stored in URL(0): four checkbox flags and five
''' from/to replacement text pairs. Load copies the stored values into the controls and OK writes
''' them back. Cancel closes without writing. Clear only blanks the controls, so URL(0) changes only
''' when OK is pressed.
''' </summary>
Public Class PostProcess
    Private Sub PostProcess_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Each control is filled from its matching member, so the dialog opens showing the stored
        ' settings.
        With URL(0)
            chkDelCrLf.Checked = .DelCrLf
            chkDelTab.Checked = .DelTab
            chkDelTag.Checked = .DelTag
            chkDelBlank.Checked = .DelBlank
            txtRepFrom1.Text = .RepFrom1
            txtRepTo1.Text = .RepTo1
            txtRepFrom2.Text = .RepFrom2
            txtRepTo2.Text = .RepTo2
            txtRepFrom3.Text = .RepFrom3
            txtRepTo3.Text = .RepTo3
            txtRepFrom4.Text = .RepFrom4
            txtRepTo4.Text = .RepTo4
            txtRepFrom5.Text = .RepFrom5
            txtRepTo5.Text = .RepTo5
        End With
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        With URL(0)
            ' Only this handler writes the controls back to URL(0).
            .DelCrLf = chkDelCrLf.Checked
            .DelTab = chkDelTab.Checked
            .DelTag = chkDelTag.Checked
            .DelBlank = chkDelBlank.Checked
            .RepFrom1 = txtRepFrom1.Text
            .RepTo1 = txtRepTo1.Text
            .RepFrom2 = txtRepFrom2.Text
            .RepTo2 = txtRepTo2.Text
            .RepFrom3 = txtRepFrom3.Text
            .RepTo3 = txtRepTo3.Text
            .RepFrom4 = txtRepFrom4.Text
            .RepTo4 = txtRepTo4.Text
            .RepFrom5 = txtRepFrom5.Text
            .RepTo5 = txtRepTo5.Text
        End With
        ' The form is closed and then disposed to release it.
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Closing here leaves URL(0) untouched and discards any edits.
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        Dim myRet As MsgBoxResult
        myRet = MyMsgBox(My.Resources.Clear_All, MsgBoxStyle.OkCancel, "")
        ' Only an OK answer blanks the controls. URL(0) keeps its values unless OK is pressed
        ' afterwards.
        If myRet = MsgBoxResult.Ok Then
            chkDelCrLf.Checked = False
            chkDelTab.Checked = False
            chkDelTag.Checked = False
            chkDelBlank.Checked = False
            txtRepFrom1.Text = ""
            txtRepTo1.Text = ""
            txtRepFrom2.Text = ""
            txtRepTo2.Text = ""
            txtRepFrom3.Text = ""
            txtRepTo3.Text = ""
            txtRepFrom4.Text = ""
            txtRepTo4.Text = ""
            txtRepFrom5.Text = ""
            txtRepTo5.Text = ""
        End If
    End Sub
End Class
