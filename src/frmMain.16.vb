Partial Class frmMain

    Private Sub TechSupport()
    End Sub

    Private Sub HelpRegister()
    End Sub

    Private Sub CheckRegistered()
    End Sub

End Class
