''' <summary>
''' Lets the user pick an import source: another loaded model version from a list, or a natural DO
''' file chosen by browsing. Loading fills the list and falls back to file import when the list is
''' empty. The option handler then enables only the inputs for the chosen source.
''' </summary>
Public Class frmImportDoStd

    Private Sub frmImportDoStd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The other model versions are listed by name; btnImportStd_Click finds the version by it.
        For i As Integer = 0 To NumProjects - 1
            ' IsNot compares references, so only the current project object itself is left out of
            ' the list.
            If Project(i) IsNot ThisProject Then lstVersion.Items.Add(Project(i).ProjectData.Name)
        Next
        If lstVersion.Items.Count > 0 Then
            lstVersion.SelectedIndex = 0
        Else
            optImportFromFile.Checked = True
            optImportFromOtherModelversion.Enabled = False
        End If
    End Sub

    Private Sub optImportFromOtherModelversion_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optImportFromOtherModelversion.CheckedChanged
        lstVersion.Enabled = optImportFromOtherModelversion.Checked
        txtFilename.Enabled = Not optImportFromOtherModelversion.Checked
        btnBrowse.Enabled = Not optImportFromOtherModelversion.Checked
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Using dlg As New OpenFileDialog
            dlg.Filter = "Dosag natural DO files (*.ndo)|*.ndo|All files (*.*)|*.*"
            dlg.FileName = txtFilename.Text
            ' Cancelling leaves the text box unchanged. The current text seeds the dialog's
            ' starting file name.
            If dlg.ShowDialog(Me) = DialogResult.OK Then txtFilename.Text = dlg.FileName
        End Using
    End Sub

End Class
