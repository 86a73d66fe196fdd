''' <summary>
''' The model run on the sample project, the calibration no-data marker in the project file, the
''' network drawing and the status-bar progress.
''' </summary>
Public Class ModelTests

    Private Shared ReadOnly SamplePath As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data", "sample.sag")

    ' Reads a project file the way the program does: FileOpen, ReadModelData, FileClose.
    Private Shared Function ReadProject(Path As String) As clsProject
        Dim prj As New clsProject
        Dim fil As Integer = FreeFile()
        FileOpen(fil, Path, OpenMode.Input)
        Try
            Assert.True(prj.ReadModelData(fil))
        Finally
            FileClose(fil)
        End Try
        Return prj
    End Function

    <Fact>
    Public Sub ModelRunGivesPlausibleDO()
        Dim prj = ReadProject(SamplePath)
        Assert.True(prj.CalcProcess(True))
        prj.CalcSag()
        prj.CalcDoStd()
        With prj.ProjectData
            ' Main-stem outlet DO about 7.8 mg/L.
            Assert.InRange(.Branch(1).DOx.CalcDO, 7.3, 8.3)
            ' The dam on reach 4 reaerates: DO below it is higher than at its head.
            Assert.True(.Reach(5).xDO > .Reach(4).xDO)
            ' The fixed minimum standard of 5 mg/L reaches every reach.
            Assert.Equal(5.0, .Reach(5).DoStd.CalcMinDO)
            ' NaN in the file is no data; reach 5 has an observed DO.
            Assert.True(Double.IsNaN(.Reach(1).Calibration.DOx))
            Assert.Equal(6.8, .Reach(5).Calibration.DOx)
        End With
    End Sub

    <Fact>
    Public Sub CalibrationNoDataSurvivesSaveAndRead()
        Dim prj = ReadProject(SamplePath)
        Dim TempFile As String = IO.Path.GetTempFileName()
        Try
            Dim fil As Integer = FreeFile()
            FileOpen(fil, TempFile, OpenMode.Output)
            Assert.True(prj.WriteModelData(fil))
            FileClose(fil)
            ' No observation is written as the marker, not as NaN.
            Assert.Contains("""No. 5: "",-999,-999,-999,-999,6.8,", IO.File.ReadAllText(TempFile))

            With ReadProject(TempFile).ProjectData
                Assert.True(Double.IsNaN(.Reach(5).Calibration.CBOD))
                Assert.Equal(6.8, .Reach(5).Calibration.DOx)
                Assert.Equal(26.0, .Reach(5).Calibration.Flow)
            End With
        Finally
            IO.File.Delete(TempFile)
        End Try
    End Sub

    <Fact>
    Public Sub NetworkIsDrawnAcrossThePicture()
        Dim prj = ReadProject(SamplePath)
        Assert.True(prj.CalcProcess(True))
        Using pic As New PictureBox With {.Width = 600, .Height = 400}, vs As New VScrollBar
            prj.DrawNetwork(pic, vs, True, True, True, True, 0, 0)
            Assert.NotNull(pic.Image)
            Dim HalfInch As Single
            Using g = Graphics.FromImage(pic.Image)
                HalfInch = g.DpiX * 0.5F
            End Using
            With prj.ProjectData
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
