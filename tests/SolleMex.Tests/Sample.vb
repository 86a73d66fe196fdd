''' <summary>
''' The example project the tests open, from the state the program starts in: no project open.
''' </summary>
Friend Module Sample

    Friend ReadOnly SamplePath As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data", "sample.sag")

    ''' <summary>
    ''' Shows a new main window and opens the sample project in it as File > Open does.
    ''' </summary>
    Friend Function OpenSample() As frmMain
        ThisProject = New clsProject
        Project = {ThisProject}
        NumProjects = 1
        FileName = ""
        Dim frm As New frmMain
        frm.Show()
        frm.mnuFileMRU_Click(0, SamplePath)
        Return frm
    End Function

    ' Runs Act; the caption of each modal box shown meanwhile is noted and the box answered by
    ' Answer, or closed.
    Friend Function Boxes(Act As Action, Optional Answer As Action(Of Form) = Nothing) As List(Of String)
        Dim Seen As New List(Of String), Answered As New List(Of Form)
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal And Not Answered.Contains(x)).ToList
                                       Answered.Add(f)
                                       Seen.Add(f.Text)
                                       If Answer Is Nothing Then f.Close() Else Answer(f)
                                   Next
                               End Sub
            t.Start()
            Act()
        End Using
        Return Seen
    End Function

End Module
