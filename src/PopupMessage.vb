''' <summary>
''' Shows a message in a resizable popup. Load restores the saved size and position from the INI
''' file and keeps them within range, then applies the message font size to the text. Close saves
''' the size and position back, but only in the normal window state. The buttons copy text, stop the
''' sound player, open a local text file, and turn Form1's Timer1 off or on. The Stop Check button's
''' caption records which of those two states is current.
''' </summary>
Public Class PopupMessage

    Private Sub PopupMessage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim PrimryWidth As Integer = Screen.PrimaryScreen.Bounds.Width
        Dim PrimaryHeight As Integer = Screen.PrimaryScreen.Bounds.Height
        Me.WindowState = FormWindowState.Normal
        Width = CInt(ReadIniSetting(FormSizePath, "PopupForm", "Width", 660))
        ' A width outside 600 up to the screen width is reset to 660.
        If Width < 600 Or Width > PrimryWidth Then Width = 660
        Height = CInt(ReadIniSetting(FormSizePath, "PopupForm", "Height", 420))
        If Height < 400 Or Height > PrimaryHeight Then Height = 420
        ' The default left edge centres the already checked width. For example, a 1920-wide screen
        ' and width 660 give 630.
        Left = CInt(ReadIniSetting(FormSizePath, "PopupForm", "Left", (PrimryWidth - Width) / 2))
        Top = CInt(ReadIniSetting(FormSizePath, "PopupForm", "Top", (PrimaryHeight - Height) / 2))
        ' Clamping happens only with one monitor, so positions on other monitors are kept.
        If Screen.AllScreens.Length = 1 Then
            If (Left < 0) Then
                Left = 0
            ElseIf Left + Width > PrimryWidth Then
                Left = PrimryWidth - Width
            End If
            If (Top < 0) Then
                Top = 0
            ElseIf Top + Height > PrimaryHeight Then
                Top = PrimaryHeight - Height
            End If
        End If

        ' Hiding the box while all text is selected applies MsgFontSize to the existing text
        ' without visible selection flicker.
        RichTextBox1.Visible = False
        RichTextBox1.SelectAll()
        RichTextBox1.SelectionFont = New Drawing.Font(RichTextBox1.Font.Name, MsgFontSize)
        RichTextBox1.SelectionLength = 0
        RichTextBox1.Visible = True
        RichTextBox1.DetectUrls = True
        ContextMenuStrip1.Items.Clear()
        ' Only one item is added, so item 1 in the click handler below means Copy.
        ContextMenuStrip1.Items.Add(btnCopy.Text)
    End Sub

    Private Sub PopupMessage_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' The box fills the space above the close button, with a gap equal to that button's bottom
        ' margin. For example, client height 400, box top 10, button top 360 and height 30 give
        ' 400-10-80+30 = 340.
        RichTextBox1.Height = ClientSize.Height - RichTextBox1.Top - 2 * (ClientSize.Height - btnClose.Top) + btnClose.Height
        If Not btnStopCheck.Visible Then btnClose.Left = (ClientSize.Width - btnClose.Width) / 2
    End Sub

    Private Sub RichTextBox1_LinkClicked(sender As Object, e As LinkClickedEventArgs) Handles RichTextBox1.LinkClicked
        Dim Url As String = e.LinkText
        Try
            Process.Start(Url)
        Catch ex As Exception
            MyMsgBox(ex.Message, vbOKOnly, AppName)
        End Try
    End Sub

    Private Sub ContextMenuStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked
        Dim ms As ContextMenuStrip = sender
        Dim TSMI As ToolStripMenuItem
        Dim ret As Integer
        ' ret is the 1-based index of the selected item, or 0 when none is selected.
        For ix As Integer = 0 To ms.Items.Count - 1
            TSMI = ms.Items(ix)
            If TSMI.Selected Then
                ret = ix + 1
                Exit For
            End If
        Next
        ContextMenuStrip1.Close()
        If ret = 1 Then btnCopy_Click(sender, e)
    End Sub

    Private Sub btnCopy_Click(sender As Object, e As EventArgs) Handles btnCopy.Click
        ' With no selection, all the text is copied and then deselected. Otherwise only the user's
        ' selection is copied.
        If RichTextBox1.SelectedText = "" Then
            RichTextBox1.SelectAll()
            RichTextBox1.Focus()
            System.Threading.Thread.Sleep(50)
            RichTextBox1.Copy()
            RichTextBox1.DeselectAll()
        Else
            RichTextBox1.Copy()
        End If
        RichTextBox1.Focus()
    End Sub

    Private Sub btnStopSound_Click(sender As Object, e As EventArgs) Handles btnStopSound.Click
        MdPlayer.Stop()
        btnStopSound.Visible = False
    End Sub

    Private Sub btnStopCheck_Click(sender As Object, e As EventArgs) Handles btnStopCheck.Click
        If btnStopCheck.Text = My.Resources.Stop_Check Then
            Form1.Timer1.Enabled = False
            btnStopCheck.Text = My.Resources.Restart_Check
        Else
            Form1.Timer1.Enabled = True
            btnStopCheck.Text = My.Resources.Stop_Check
        End If
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        NoOfOldPages = 0
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub PopupMessage_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Minimized or maximized bounds are not saved, so the next load gets a usable size.
        If WindowState = FormWindowState.Normal Then
            WriteIniSetting(FormSizePath, "PopupForm", "Width", CStr(Width))
            WriteIniSetting(FormSizePath, "PopupForm", "Height", CStr(Height))
            WriteIniSetting(FormSizePath, "PopupForm", "Left", CStr(Left))
            WriteIniSetting(FormSizePath, "PopupForm", "Top", CStr(Top))
        End If
        RichTextBox1.Text = ""
        MdPlayer.Stop()
        ' If checking was stopped from this popup, the main form is shown again.
        If btnStopCheck.Text = My.Resources.Restart_Check Then
            Form1.WindowState = FormWindowState.Normal
            Form1.Show()
        End If
    End Sub

    Private Sub btnUpdHist_Click(sender As Object, e As EventArgs) Handles btnUpdHist.Click
        Dim filePath As String = AppDataDir & "更新履歴.txt"
        If My.Computer.FileSystem.FileExists(filePath) Then Process.Start(filePath)
    End Sub
End Class
