''' <summary>
''' The example project the tests open, from the state the program starts in: no project open.
''' </summary>
Friend Module Sample

    Friend ReadOnly SamplePath As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data", "sample.sag")

    ''' <summary>
    ''' Shows a new main window and opens the sample project in it as File > Open does.
    ''' </summary>
    Friend Function OpenSample() As frmMain
        FileName = ""
        ThisProject.ProjectData.Modified = False
        Dim frm As New frmMain
        frm.Show()
        frm.mnuFileMRU_Click(0, SamplePath)
        Return frm
    End Function

End Module
