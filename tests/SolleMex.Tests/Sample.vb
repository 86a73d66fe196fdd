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

    ' Clicks a main toolbar button as the mouse does (PerformClick raises no ItemClicked in Mono).
    Friend Sub ClickToolbar(frm As frmMain, Button As ToolStripItem)
        Dim b As Rectangle = Button.Bounds
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, b.X + b.Width \ 2, b.Y + b.Height \ 2, 0)
        For Each m In {"OnMouseMove", "OnMouseDown", "OnMouseUp"}
            GetType(Control).InvokeMember(m, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.InvokeMethod, Nothing, frm.ToolbarMain, {e})
        Next
    End Sub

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
