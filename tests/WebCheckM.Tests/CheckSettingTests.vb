''' <summary>
''' Tests of the page list and the check setting dialogs, driving Form1 or a dialog through its
''' event handlers by name. Run hands each modal dialog that opens to the lambda, which tells the
''' dialogs apart by type and clicks OK or Cancel. The assertions then read the shared URL array
''' with NURL, the list box, and the saved page files under AppDataDir.
''' </summary>
Public Class CheckSettingTests

    Private Shared Function Adrs() As String()
        Return URL.Skip(1).Take(NURL).Select(Function(u) u.Adr.Substring(17)).ToArray()
    End Function

    <Fact>
    Public Sub AddInsertsPageAtSelectedRowAndRenumbers()
        Dim f = NewList("A", "B")
        ' With row 1 (B) selected, the new page goes in at position 2 and B moves to 3.
        f.lstCheck.SelectedIndex = 1
        Run(f, "btnAdd_Click", Sub(d)
                                   Dim cs = DirectCast(d, CheckSetting)
                                   cs.txtTitle.Text = "C"
                                   cs.txtAddress.Text = "http://127.0.0.1/C"
                                   cs.btnOK.PerformClick()
                               End Sub)
        Assert.Equal({"A", "C", "B"}, Adrs())
        Assert.Equal({"(1) A", "(2) C", "(3) B"}, f.lstCheck.Items.Cast(Of String)())
        ' B's saved copy follows it from WebPage2.html to WebPage3.html, while the new page C has
        ' no saved copy yet.
        Assert.Equal("B", File.ReadAllText(AppDataDir & "WebPage3.html"))
        Assert.False(File.Exists(AppDataDir & "WebPage2.html"))
        f.Dispose()
    End Sub

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub ChangedAddressAddsOrOverwrites(addNew As Boolean)
        Dim f = NewList("A", "B")
        f.lstCheck.SelectedIndex = 0
        Run(f, "btnEdit_Click", Sub(d)
                                    ' The lambda is called first for the CheckSetting dialog and
                                    ' then for the MsgDialog that the changed address brings up;
                                    ' OK there adds a new page, and Cancel overwrites the old one.
                                    If TypeOf d Is CheckSetting Then
                                        DirectCast(d, CheckSetting).txtAddress.Text = "http://127.0.0.1/A2"
                                        DirectCast(d, CheckSetting).btnOK.PerformClick()
                                    ElseIf addNew Then
                                        DirectCast(d, MsgDialog).btnOK.PerformClick()
                                    Else
                                        DirectCast(d, MsgDialog).btnCancel.PerformClick()
                                    End If
                                End Sub)
        If addNew Then
            ' Added: A2 takes row 1, and the old A moves to row 2 together with its saved WebPage
            ' file.
            Assert.Equal({"A2", "A", "B"}, Adrs())
            Assert.Equal("A", File.ReadAllText(AppDataDir & "WebPage2.html"))
        Else
            ' Overwritten: entry 1 now holds A2, and A's saved copy WebPage1.html is gone.
            Assert.Equal({"A2", "B"}, Adrs())
            Assert.False(File.Exists(AppDataDir & "WebPage1.html"))
        End If
        Assert.Equal(NURL, f.lstCheck.Items.Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub EmptyAddressIsRefused()
        Dim f = NewList("A", "B")
        Dim msg As String = Nothing
        Run(f, "btnAdd_Click", Sub(d)
                                   ' OK with a title but no address brings up the No_Address
                                   ' message and leaves the dialog open, so Cancel then closes it
                                   ' without adding anything.
                                   If TypeOf d Is MsgDialog Then
                                       msg = DirectCast(d, MsgDialog).lblMsg.Text
                                       DirectCast(d, MsgDialog).btnOK.PerformClick()
                                   Else
                                       DirectCast(d, CheckSetting).txtTitle.Text = "C"
                                       DirectCast(d, CheckSetting).btnOK.PerformClick()
                                       DirectCast(d, CheckSetting).btnCancel.PerformClick()
                                   End If
                               End Sub)
        Assert.Equal(Global.WebCheckM.My.Resources.No_Address, msg)
        Assert.Equal({"A", "B"}, Adrs())
        Assert.Equal(2, f.lstCheck.Items.Count)
        f.Dispose()
    End Sub

    ' A pause slot refused on OK, then Cancel: the page keeps its pause settings.
    <Fact>
    Public Sub RefusedPauseSlotLeavesThePauseSettings()
        Dim f = NewList("A")
        URL(1).PauseCheck = True
        URL(1).PauseTime1 = "8  1:00  2:00"
        f.lstCheck.SelectedIndex = 0
        Dim kept As URLInfo = Nothing
        Run(f, "btnEdit_Click", Sub(d)
                                    If TypeOf d Is CheckSetting Then
                                        DirectCast(d, CheckSetting).btnPause.PerformClick()
                                        ' URL(0) is read while the CheckSetting dialog is still
                                        ' open and the pause dialog has closed, so it shows what
                                        ' that dialog left behind.
                                        kept = URL(0)
                                        DirectCast(d, CheckSetting).btnCancel.PerformClick()
                                    ElseIf TypeOf d Is PauseTimeZone Then
                                        Dim p = DirectCast(d, PauseTimeZone)
                                        ' Ending slot 1 at 5 and starting slot 2 on the same day
                                        ' at 5 gets OK refused; the message this raises is
                                        ' answered by Yes in the Else branch, and Cancel then
                                        ' closes the pause dialog.
                                        p.cmbToHour1.Text = " 5"
                                        p.cmbDay2.SelectedIndex = 8 : p.cmbFromHour2.Text = " 5"
                                        p.btnOK.PerformClick()
                                        p.btnCancel.PerformClick()
                                    Else
                                        Yes(d)
                                    End If
                                End Sub)
        Assert.True(kept.PauseCheck)
        Assert.Equal("8  1:00  2:00", kept.PauseTime1)
        f.Dispose()
    End Sub

    ' The page's text in full view: a selection offers its region; find next then shows one
    ' position, which is no region to take.
    <Fact>
    Public Sub FindNextAfterASelectionOffersNoRegion()
        FormSizePath = Path.GetTempFileName()
        Using cs As New CheckSetting, ds As New DispSource
            ds.Owner = cs
            ds.Text = Global.WebCheckM.My.Resources.Source_All
            ds.RichTextBox1.Text = "abc abc abc abc"
            ds.Show()
            ds.cmbFind.Text = "abc"
            Invoke(ds, "btnFind_Click")
            ' Select(4, 7) covers the second and third "abc" with the space between them; the
            ' mouse-up then offers this selection as a region.
            ds.RichTextBox1.Select(4, 7)
            Invoke(ds, "RichTextBox1_MouseUp", ds, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
            Assert.True(ds.btnRegion.Visible)
            Invoke(ds, "btnFind_Click")
            ' After find next only the found position is selected, so the region button is hidden
            ' and PerformClick on it does nothing, leaving the owner's region at 0 to 100.
            ds.btnRegion.PerformClick()
            Assert.False(ds.btnRegion.Visible)
            Assert.Equal({0D, 100D}, {cs.udRegionTop.Value, cs.udRegionBottom.Value})
        End Using
    End Sub

    <Fact>
    Public Sub AuthenticationMasksThePassword()
        Using a As New Authentication
            ' A PasswordChar other than the null character makes the text box show masked
            ' characters.
            Assert.NotEqual(ControlChars.NullChar, a.txtPassword.PasswordChar)
        End Using
    End Sub
End Class
