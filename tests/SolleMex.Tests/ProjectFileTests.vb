Imports System.IO

' The forms, the VB file numbers and the message boxes are shared by the whole program, so the
' test classes run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The project file through the File and Model menus: Build New Model, Save, Close, Open Last
''' Project, Join Models, Exit, and a file that is not a project.
''' </summary>
Public Class ProjectFileTests

    ''' <summary>
    ''' Closes each message box as it appears (a WinForms timer ticks inside the box's modal loop)
    ''' and keeps their captions.
    ''' </summary>
    Private Class MessageBoxCloser
        Implements IDisposable

        Friend ReadOnly Captions As New List(Of String)
        Private WithEvents Tmr As New Timer With {.Interval = 100}

        Friend Sub New()
            Tmr.Start()
        End Sub

        Private Sub Tmr_Tick(sender As Object, e As EventArgs) Handles Tmr.Tick
            For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList
                If frm.GetType.Name.Contains("MessageBox") Then
                    Captions.Add(frm.Text)
                    frm.Close()
                End If
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Tmr.Dispose()
        End Sub
    End Class

    Private Shared Function TempFile(Text As String) As String
        Dim Name As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString & ".sag")
        If Text IsNot Nothing Then File.WriteAllText(Name, Text)
        Return Name
    End Function

    <Fact>
    Public Sub SavedProjectOpensAgainWithItsVersionsAndValues()
        Dim Name As String = TempFile(Nothing)
        Using frm As New frmMain, Closer As New MessageBoxCloser
            frm.Show()
            frm.msModelBuild.PerformClick()
            Assert.True(frm.TabMain.Visible)
            frm.txtProjName.Text = "Round Trip"
            frm.txtDSRMile.Text = "12.5"
            Dim Second As New clsProject
            Second.ProjectData.Name = "Second Version"
            Second.ProjectData.Reach(1).Length = 3.25
            ' A substance name typed with double quotes, which are kept as two single quotes.
            Second.ProjectData.Substance.Name = "Dye ""A"""
            Project = {ThisProject, Second}
            NumProjects = 2
            Dim OtherFile As String = TempFile("Notes")
            frm.lvFileList.Items.Add("Notes").Tag = OtherFile
            ' Other Files > Add: a file chosen, then the dialog opened again and cancelled. The
            ' file lies in a folder of its own: the dialog can hang on closing while it still draws
            ' pictures of the folder's image files.
            Dim Added As String = Path.Combine(Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString)).FullName, "More notes.txt")
            File.WriteAllText(Added, "More notes")
            Dim Add As Action = Sub() frm.GetType.GetMethod("AddOtherFiles", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, Nothing)
            frm.OpenFileDialog.FileName = Added
            Boxes(Add, Sub(f) f.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Open").PerformClick())
            ThisProject.ProjectData.Modified = False
            Boxes(Add)
            Assert.Equal({OtherFile, Added}, frm.lvFileList.Items.Cast(Of ListViewItem).Select(Function(i) CStr(i.Tag)))
            Assert.False(ThisProject.ProjectData.Modified)
            ' As Save As does once the name is chosen.
            FileName = Name
            frm.msFileSave.PerformClick()
            frm.msFileClose.PerformClick()
            Assert.False(frm.TabMain.Visible)

            ' Save put the file on top of the recent files.
            frm.msFileOpenLast.PerformClick()
            Assert.Equal(2, NumProjects)
            Assert.Equal("Round Trip", frm.txtProjName.Text)
            Assert.Equal(12.5, ThisProject.ProjectData.DSRMile)
            Assert.Equal("Second Version", Project(1).ProjectData.Name)
            Assert.Equal(3.25, Project(1).ProjectData.Reach(1).Length)
            Assert.Equal({OtherFile, Added}, frm.lvFileList.Items.Cast(Of ListViewItem).Select(Function(i) CStr(i.Tag)))
            Assert.Equal("Dye ''A''", Project(1).ProjectData.Substance.Name)
            Assert.Empty(Closer.Captions)
        End Using
    End Sub

    <Fact>
    Public Sub NewModelRunsWithItsEditsBeforeItsFirstSave()
        Using frm As New frmMain, Closer As New MessageBoxCloser
            frm.Show()
            frm.msModelBuild.PerformClick()
            frm.txtProjName.Text = "Zeta Unsaved"
            frm.msModelRun.PerformClick()
            Dim Results As frmReport = Application.OpenForms.OfType(Of frmReport).Single
            Assert.Equal("Dosag Results - [Zeta Unsaved]", Results.Text)
            Results.Close()
            Assert.Empty(Closer.Captions)
            ThisProject.ProjectData.Modified = False
        End Using
    End Sub

    <Fact>
    Public Sub JoinModelsConnectsTheJoinedModelAndKeepsTheOtherFiles()
        ' Model A: the sample, with two other files.
        Dim Others() As String = {TempFile("a"), TempFile("b")}
        Dim A As String = TempFile(File.ReadAllText(SamplePath) & String.Format("""OTHER FILES: "",2{0}""{1}""{0}""{2}""{0}", vbCrLf, Others(0), Others(1)))
        Using frm = OpenSample()
            frm.mnuFileMRU_Click(0, A)
            ' Model B, the sample again, flows into reach 5 of A's main stem, a stream reach.
            Assert.Equal({"Join Models"}, Boxes(Sub() frm.JoinFile(SamplePath), Sub(f)
                                                                                 f.Controls.OfType(Of TextBox).Single.Text = "5"
                                                                                 f.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                                                                             End Sub))
            Assert.Equal(Others, frm.lvFileList.Items.Cast(Of ListViewItem).Select(Function(i) CStr(i.Tag)))
            With ThisProject.ProjectData
                Assert.Equal(enumReachType.rtBranch, .Reach(5).Type)
                Assert.Equal({5, 10, 5}, {.Branch(3).DSReach, .Branch(4).DSReach, .Reach(12).DSReach})
                Assert.Equal({enumBranchType.btBranch, enumBranchType.btSubBranch}, {.Branch(3).Type, .Branch(4).Type})
            End With
            Assert.True(ThisProject.CalcProcess(True))
            ThisProject.ProjectData.Modified = False
        End Using
    End Sub

    <Fact>
    Public Sub FileThatIsNotAProjectIsRefused()
        Dim Name As String = TempFile("This is not a project file." & vbCrLf)
        Using frm As New frmMain, Closer As New MessageBoxCloser
            frm.Show()
            frm.msModelBuild.PerformClick()
            Dim Shown As clsProject = ThisProject, ShownFile As String = FileName
            frm.mnuFileMRU_Click(1, Name)
            Assert.NotEmpty(Closer.Captions)
            Assert.Same(Shown, ThisProject)
            Assert.Equal(1, NumProjects)
            Assert.Equal(ShownFile, FileName)
        End Using
    End Sub

    <Fact>
    Public Sub ExitWithChangesAsksAndCancelKeepsTheProgram()
        Using frm As New frmMain, Closer As New MessageBoxCloser
            frm.Show()
            frm.msModelBuild.PerformClick()
            ThisProject.ProjectData.Modified = True
            frm.msFileExit.PerformClick()
            ' Closing the question answers Cancel.
            Assert.Equal({"Save Project"}, Closer.Captions)
            Assert.True(frm.Visible)
            ThisProject.ProjectData.Modified = False
        End Using
    End Sub

End Class
