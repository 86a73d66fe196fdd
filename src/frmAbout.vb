Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Name, version and icon are those of the running program.
        lblName.Text = My.Application.Info.ProductName
        lblVersion.Text = "Version " & My.Application.Info.Version.ToString
        If AppIcon IsNot Nothing Then
            Icon = AppIcon
            picIcon.Image = AppIcon.ToBitmap
        End If
    End Sub

End Class
