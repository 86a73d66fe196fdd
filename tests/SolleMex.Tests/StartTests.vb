''' <summary>
''' The start: the main form is created and shown as My.Application does it.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub MainFormShowsItsMenusAndExits()
        FileName = ""
        ThisProject.ProjectData.Modified = False
        Using frm As New frmMain
            frm.Show()
            Application.DoEvents()
            Assert.Equal("Georgia Dosag", frm.Text)
            Dim Captions = frm.MenuMain.Items.Cast(Of ToolStripItem).Select(Function(m) m.Text.Replace("&", "")).ToList
            Assert.Equal({"File", "Version", "Model", "Reports", "Help"}, Captions.Take(5))
            Assert.True(frm.ToolbarMain.Items.Count > 0)
            ' With no project open, File > Exit closes the program.
            frm.msFileExit.PerformClick()
            Application.DoEvents()
            Assert.True(frm.IsDisposed)
        End Using
    End Sub

End Class
