''' <summary>
''' Restores this window's size from the ini settings file when it loads and saves it back on
''' closing, using the same section and keys, so a size saved on closing is read on the next load.
''' On each resize, the text box is stretched to fill the space above the OK button.
''' </summary>
Public Class DispExtract

    Private Sub DispExtract_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim desktop_width As Integer
        Dim desktop_height As Integer

        desktop_width = Screen.PrimaryScreen.Bounds.Width
        desktop_height = Screen.PrimaryScreen.Bounds.Height

        WindowState = FormWindowState.Normal
        Width = ReadIniSetting(FormSizePath, "DispExtract", "Width", 600)
        ' A stored width below 500 or wider than the primary screen falls back to 600; for
        ' example, 2000 on a 1920-pixel screen becomes 600.
        If Width < 500 Or Width > desktop_width Then Width = 600
        Height = ReadIniSetting(FormSizePath, "DispExtract", "Height", 300)
        If Height < 200 Or Height > desktop_height Then Height = 300

    End Sub

    Private Sub DispExtract_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' A minimized or maximized window is not saved.
        If WindowState = FormWindowState.Normal Then
            WriteIniSetting(FormSizePath, "DispExtract", "Width", Width)
            WriteIniSetting(FormSizePath, "DispExtract", "Height", Height)
        End If

    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        DialogResult = DialogResult.OK
        Close()
        Dispose()

    End Sub

    ''' <summary>
    ''' With gap = ClientSize.Height - btnOK.Top, for example client 300, box top 10, button top 260
    ''' and height 30, the box becomes 300-10-80+30 = 240 tall and ends 10 pixels above the button.
    ''' </summary>
    Private Sub DispExtract_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        ' ＴＥＸＴボックスのリサイズ
        txtMsg.Height = ClientSize.Height - txtMsg.Top - 2 * (ClientSize.Height - btnOK.Top) + btnOK.Height

    End Sub
End Class
