' The version window (cmdVersion): trial days left, and registering refuses a wrong key.
Public Class VersionTests

    <Fact>
    Public Sub VersionWindowShowsTrialDaysAndRegisterRefusesAWrongKey()
        RegisteredUser = False
        ' The trial expires 10.5 days from now; the window is expected to show Trial_Limit
        ' followed by "11", so the half day counts as a whole day.
        ExpireDate = Now.AddDays(10.5)
        Dim trial = "", msg = ""
        ' Each window is answered by its type. The Version window has its trial label read and
        ' then presses register. The License window gets a wrong key, OK, then Cancel. Any other
        ' window is taken as the MsgDialog with the refusal, and its text is recorded.
        Dim answer As Action(Of Form) = Sub(d)
                                            If TypeOf d Is Global.WebCheckM.Version Then
                                                Dim v = DirectCast(d, Global.WebCheckM.Version)
                                                trial = v.lblTrial.Text
                                                v.btnRegister.PerformClick()
                                                v.btnClose.PerformClick()
                                            ElseIf TypeOf d Is License Then
                                                DirectCast(d, License).txtKey.Text = "abc123"
                                                DirectCast(d, License).btnOK.PerformClick()
                                                DirectCast(d, License).btnCancel.PerformClick()
                                            Else
                                                msg = DirectCast(d, MsgDialog).lblMsg.Text
                                                DirectCast(d, MsgDialog).btnOK.PerformClick()
                                            End If
                                        End Sub
        Using f As New Form1
            Run(f, "cmdVersion_Click", answer)
        End Using
        Assert.Equal(Global.WebCheckM.My.Resources.Trial_Limit & "11", trial)
        Assert.Equal(Global.WebCheckM.My.Resources.Wrong_Key, msg)
        ' A refused key leaves the user unregistered.
        Assert.False(RegisteredUser)
    End Sub
End Class
