''' <summary>
''' The model run on the sample project, the calibration no-data marker in the project file, the
''' network drawing, the check of grid edits and the status-bar progress.
''' </summary>
Public Class ModelTests

    ' Each test starts as the program does, with no project open.
    Public Sub New()
        FileName = ""
        ThisProject.ProjectData.Modified = False
    End Sub

    ' Opens a project file as File|Open does; the program opens the file itself, as VB file
    ' numbers belong to the assembly that opens them.
    Private Shared Sub OpenProject(frm As frmMain, Path As String)
        Assert.True(frm.ReadProject(Path, False, False, 0))
    End Sub

    <Fact>
    Public Sub ModelRunGivesPlausibleDO()
        Using frm As New frmMain
            frm.Show()
            OpenProject(frm, SamplePath)
            Assert.True(ThisProject.CalcProcess(True))
            ThisProject.CalcSag()
            ThisProject.CalcDoStd()
            With ThisProject.ProjectData
                ' Main-stem outlet DO about 7.8 mg/L.
                Assert.InRange(.Branch(1).DOx.CalcDO, 7.3, 8.3)
                ' The dam on reach 4 reaerates: DO below it is higher than at its head.
                Assert.True(.Reach(5).xDO > .Reach(4).xDO)
                ' The fixed minimum standard of 5 mg/L reaches every reach.
                Assert.Equal(5.0, .Reach(5).DoStd.CalcMinDO)
                ' NaN in the file is no data; reach 5 has an observed DO.
                Assert.True(Double.IsNaN(.Reach(1).Calibration.DOx))
                Assert.Equal(6.8, .Reach(5).Calibration.DOx)
                ' After a reach type changes, the whole-model counts (Branch(0)) follow it.
                .Reach(2).Type = enumReachType.rtStream
                Assert.True(ThisProject.CalcProcess(True))
                Assert.Equal(.NumReachType, .Branch(0).NumReachType)
                Assert.Equal(4, .Branch(0).NumReachType(enumReachType.rtStream))
            End With
        End Using
    End Sub

    <Fact>
    Public Sub CalibrationNoDataSurvivesSaveAndRead()
        Dim TempFile As String = IO.Path.GetTempFileName()
        Try
            Using frm As New frmMain
                frm.Show()
                OpenProject(frm, SamplePath)
                FileName = TempFile
                Assert.True(frm.WriteProject(False))
                ' No observation is written as the marker, not as NaN.
                Assert.Contains("""No. 5: "",-999,-999,-999,-999,6.8,", IO.File.ReadAllText(TempFile))

                OpenProject(frm, TempFile)
                With ThisProject.ProjectData
                    Assert.True(Double.IsNaN(.Reach(5).Calibration.CBOD))
                    Assert.Equal(6.8, .Reach(5).Calibration.DOx)
                    Assert.Equal(26.0, .Reach(5).Calibration.Flow)
                End With
            End Using
        Finally
            IO.File.Delete(TempFile)
        End Try
    End Sub

    <Fact>
    Public Sub NetworkIsDrawnAcrossThePicture()
        Using frm As New frmMain
            frm.Show()
            OpenProject(frm, SamplePath)
            Assert.True(ThisProject.CalcProcess(True))
            Dim pic As PictureBox = frm.picNetwork
            ThisProject.DrawNetwork(pic, frm.vsNetwork, True, True, True, True, 0, 0)
            Assert.NotNull(pic.Image)
            Dim HalfInch As Single
            Using g = Graphics.FromImage(pic.Image)
                HalfInch = g.DpiX * 0.5F
            End Using
            With ThisProject.ProjectData
                ' The main stem runs from the outlet (reach 5, 3 mi) at the left to reach 1 (2.5
                ' mi) at the right, its 5.5 miles spread between half-inch margins.
                Dim PerMile As Single = (pic.Width - 2 * HalfInch) / 5.5F
                Assert.Equal(HalfInch + 1.5F * PerMile, .Reach(5).Pt.X, 1)
                Assert.Equal(HalfInch + 4.25F * PerMile, .Reach(1).Pt.X, 1)
                ' North Fork joins at reach 3 (3 mi up) and is drawn on the next row down.
                Assert.Equal(HalfInch + 4.0F * PerMile, .Reach(6).Pt.X, 1)
                Assert.True(.Reach(6).Pt.Y > .Reach(1).Pt.Y)
            End With
        End Using
    End Sub

    <Fact>
    Public Sub GridEditsAreChecked()
        Using frm As New frmMain
            frm.Show()
            frm.mnuFileMRU_Click(0, SamplePath)
            With frm.fgGeneral
                ' The Dobbins coefficient (column 6) may not be negative nor text.
                .StartEditing(1, 6, "-3")
                Assert.False(.FinishEditing(False))
                Assert.StartsWith("You must enter a non-negative number", frm.ErrorProvider.GetError(.Editor))
                .FinishEditing(True)
                .StartEditing(1, 6, "abc")
                Assert.False(.FinishEditing(False))
                .FinishEditing(True)
                ' A branch name (column 1) may not be emptied.
                .StartEditing(1, 1, " ")
                Assert.False(.FinishEditing(False))
                .FinishEditing(True)
                .StartEditing(1, 6, "10")
                Assert.True(.FinishEditing(False))
                Assert.Equal("10", CStr(.Item(1, 6)))
            End With
        End Using
    End Sub

    <Fact>
    Public Sub ProgressKeepsTheFirstTotalAndHidesAtTheEnd()
        Using frm As New frmMain
            frm.Show()
            ' A read announces 48 steps, then counts with MaxValue 100 past 100 if need be.
            Assert.True(WriteProgress(0, 48, "", Nothing))
            Assert.True(WriteProgress(30, 100, "", Nothing))
            Assert.True(frm.StatusBarPanelProgress.Visible)
            Assert.Equal(48, frm.StatusBarPanelProgress.Maximum)
            Assert.Equal(30, frm.StatusBarPanelProgress.Value)
            WriteProgress(100, 100, "", Nothing)
            Assert.False(frm.StatusBarPanelProgress.Visible)
        End Using
    End Sub

End Class
