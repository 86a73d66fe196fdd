Partial Class frmMain

#Region "Support and registration"

    Private Sub TechSupport()
        MessageBox.Show("For technical support with SolleMex, write to support@sollemex.example" & vbCrLf & vbCrLf &
                        "Please give the version (Help > About SolleMex) and, if you can, attach the project file.",
                        "Technical Support", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Registration only keeps the user informed of updates: the e-mail address goes to the
    ''' registration service at the update location and the program is marked as registered.
    ''' </summary>
    Private Sub HelpRegister()
        Dim EMail As String = InputBox("Your e-mail address for update notices:", "Register SolleMex", GetSetting("DOSAG", "Registration", "EMail", "")).Trim
        ' Cancel or an empty answer leaves the program unregistered.
        If EMail = "" Then Exit Sub
        Try
            Updates.Register(UpdateLocation, EMail)
            SaveSetting("DOSAG", "Registration", "EMail", EMail)
            SaveSetting("DOSAG", "Registration", "Registered", "True")
            MessageBox.Show("Thank you. SolleMex is registered to " & EMail & ".", "Register SolleMex", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            ErrorMsg("Unable to register at " & UpdateLocation, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Offers registration once, at the first start of the program while it is not registered.
    ''' Only the program's main window offers it, not a frmMain shown by other code.
    ''' </summary>
    Private Sub CheckRegistered()
        If My.Application.ApplicationContext Is Nothing OrElse My.Application.ApplicationContext.MainForm IsNot Me Then Exit Sub
        If GetSetting("DOSAG", "Registration", "Registered", "False") OrElse GetSetting("DOSAG", "Registration", "Offered", "False") Then Exit Sub
        SaveSetting("DOSAG", "Registration", "Offered", "True")
        If MessageBox.Show("Register SolleMex so you can be kept up to date?", "Register SolleMex", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then HelpRegister()
    End Sub

#End Region

End Class
