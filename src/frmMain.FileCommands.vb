Option Strict Off
Option Explicit On

Partial Public Class frmMain

#Region "File and Model commands"

    ' A project file holds its model versions one after another, each written by WriteModelData,
    ' then, when the project has other files, the line "OTHER FILES: ",n and one line per file. A
    ' file holding a single version and no other files is a plain model file.
    Private Const ProjectFilter As String = "SolleMex project files (*.sag)|*.sag|All files (*.*)|*.*"
    Private Const OtherFilesLabel As String = "OTHER FILES: "
    ' The file name of a new project until it is saved; SaveForm copies the controls only while
    ' FileName is not empty.
    Private Const NewProjectFile As String = "New Model.sag"

    ''' <summary>
    ''' Starts a new project holding one model version of one branch and one reach, and shows it
    ''' for editing. FileName is NewProjectFile until the project is saved.
    ''' </summary>
    Private Sub NewFile()
        If Not SaveIfModified() Then Exit Sub

        ' A new clsProject starts from structProject.Initialize: one branch, one stream reach.
        ThisProject = New clsProject
        Project = {ThisProject}
        NumProjects = 1
        FileName = NewProjectFile

        cboVersion.Items.Clear()
        cboVersion.Items.Add(ThisProject.ProjectData.Name)
        cboVersion.SelectedIndex = 0

        LoadForm(False)
        TabBranch.SelectedIndex = 0
        TabModel.SelectedIndex = 0
        TabMain.SelectedIndex = 0
        EnableMenus(True)
    End Sub

    ''' <summary>
    ''' Builds a new model. The wizard is not part of the program, so the new model is the default
    ''' one-reach model, shown for editing.
    ''' </summary>
    Private Sub BuildModel()
        NewFile()
    End Sub

    ''' <summary>
    ''' Asks for a project file and opens it the same way as an entry of the recent-files list.
    ''' </summary>
    Private Sub OpenFile()
        With OpenFileDialog
            .Filter = ProjectFilter
            .Multiselect = False
            .CheckFileExists = True
            .FileName = ""
            If .ShowDialog(Me) = DialogResult.OK Then
                mnuFileMRU_Click(0, .FileName)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Reads all model versions and the other-files list of a project file into modDosag
    ''' (Project, NumProjects, ThisProject, FileName, OtherProjectFiles). Version receives the index
    ''' of the version to show. Returns False, after an error message, when the file cannot be
    ''' read; the open project is then left as it was. A and B are not used (both are False in the
    ''' only call).
    ''' </summary>
    Friend Function ReadProject(ByVal FileName As String, ByVal A As Boolean, ByVal B As Boolean, ByRef Version As Integer) As Boolean
        Dim fil As Integer = FreeFile()
        Dim NewProject() As clsProject = {}
        Dim OldFileName As String = modDosag.FileName
        Dim Label As String
        Dim Position As Long

        Try
            ' The readers name the file in their messages through modDosag.FileName.
            modDosag.FileName = FileName
            FileOpen(fil, FileName, OpenMode.Input)
            Do
                ' Each new clsProject starts initialized; ReadModelData reads one version into it.
                ReDim Preserve NewProject(NewProject.Length)
                NewProject(NewProject.Length - 1) = New clsProject
                If Not NewProject(NewProject.Length - 1).ReadModelData(fil) Then
                    ' ReadModelData has shown the error.
                    FileClose(fil)
                    modDosag.FileName = OldFileName
                    Return False
                End If

                ' Another version starts with the "PROJ: " label of its header, which
                ' ReadModelData reads itself, so the file goes back to the label's position.
                Label = ""
                If EOF(fil) Then Exit Do
                Position = Seek(fil)
                Input(fil, Label)
                If Label <> "PROJ: " Then Exit Do
                Seek(fil, Position)
            Loop

            ' The other files are read last: every new clsProject and every read clears the list
            ' (structProject.Initialize).
            NumOtherProjectFiles = 0
            If Label = OtherFilesLabel Then
                Input(fil, NumOtherProjectFiles)
            End If
            ReDim OtherProjectFiles(NumOtherProjectFiles)
            For i As Integer = 1 To NumOtherProjectFiles
                Input(fil, OtherProjectFiles(i))
            Next
            FileClose(fil)

            Project = NewProject
            NumProjects = NewProject.Length
            Version = 0
            ThisProject = Project(Version)
            Return True
        Catch ex As Exception
            FileClose(fil)
            modDosag.FileName = OldFileName
            ErrorMsg("Unable to read the project file " & FileName & ".", ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes all model versions and the other-files list to FileName, in the 4.00 layout or, with
    ''' Version2, the 2.1 layout. Returns False after an error message when the file cannot be
    ''' written.
    ''' </summary>
    Friend Function WriteProject(ByVal Version2 As Boolean) As Boolean
        Dim fil As Integer = FreeFile()

        Try
            FileOpen(fil, FileName, OpenMode.Output)
            For i As Integer = 0 To NumProjects - 1
                ' WriteModelData shows its own error and closes the file when it fails.
                If Not Project(i).WriteModelData(fil, Version2) Then Return False
            Next
            If NumOtherProjectFiles > 0 Then
                WriteLine(fil, OtherFilesLabel, NumOtherProjectFiles)
                For i As Integer = 1 To NumOtherProjectFiles
                    WriteLine(fil, OtherProjectFiles(i))
                Next
            End If
            FileClose(fil)
            mru.AddFile(FileName)
            Return True
        Catch ex As Exception
            FileClose(fil)
            ErrorMsg("Unable to save the project file " & FileName & ".", ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Saves the project to its file in the 4.00 layout; a new project is saved through Save As.
    ''' </summary>
    Private Sub SaveFile()
        If FileName = NewProjectFile Then
            SaveFileAs()
        Else
            SaveForm()
            WriteProject(False)
        End If
    End Sub

    ''' <summary>
    ''' Saves the project under a name chosen by the user, in the 4.00 or the older 2.1 layout
    ''' (second filter entry).
    ''' </summary>
    Private Sub SaveFileAs()
        With SaveFileDialog
            .Filter = "SolleMex Version 4.0 SAG files (*.sag)|*.sag|SolleMex Version 2.1 SAG files (*.sag)|*.sag"
            .FilterIndex = 1
            .DefaultExt = "sag"
            .FileName = FileName
            If .ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            SaveForm()
            ' A failed write leaves the project with its own file name.
            Dim ProjectFile As String = FileName
            FileName = .FileName
            If Not WriteProject(.FilterIndex = 2) Then FileName = ProjectFile
        End With
    End Sub

    ''' <summary>
    ''' Closes the project, after asking to save it, and returns to the startup screen.
    ''' </summary>
    Private Sub CloseFile()
        SaveForm()
        If Not SaveIfModified() Then Exit Sub

        ' Back to the state at start: an empty model and no file.
        ThisProject = New clsProject
        Project = {ThisProject}
        NumProjects = 1
        FileName = ""
        cboVersion.Items.Clear()
        EnableMenus(False)
        TabMain.Visible = False
        pnlWatermark.Visible = True
    End Sub

    ''' <summary>
    ''' Asks for a second model file and appends its branches and reaches to the current model.
    ''' </summary>
    Private Sub JoinFile()
        With OpenFileDialog
            .Filter = ProjectFilter
            .Multiselect = False
            .CheckFileExists = True
            .FileName = ""
            If .ShowDialog(Me) = DialogResult.OK Then
                JoinFile(.FileName)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Asks for the reach of the current model that the joined model flows into, appends the first
    ''' model version of JoinFileName and shows the result. Cancel leaves the model as it was.
    ''' </summary>
    Friend Sub JoinFile(ByVal JoinFileName As String)
        Dim fil As Integer = FreeFile()

        Try
            SaveForm()
            Dim DSReach As Integer = Val(InputBox("Number of the reach the joined model flows into (a branch junction is inserted above it):", "Join Models"))
            If DSReach < 1 Or DSReach > ThisProject.ProjectData.NumReaches Then Exit Sub
            ' ReadModelData clears the other files (structProject.Initialize); they are put back.
            Dim NumFiles As Integer = NumOtherProjectFiles
            Dim Files() As String = OtherProjectFiles
            ' The joined main stem is the first branch after the current ones.
            Dim b As Integer = ThisProject.ProjectData.NumBranches + 1
            FileOpen(fil, JoinFileName, OpenMode.Input)
            ' On a read error ReadModelData has shown the message and the model is unchanged.
            If ThisProject.ReadModelData(fil, Append:=True) Then
                NumOtherProjectFiles = NumFiles
                OtherProjectFiles = Files
                With ThisProject.ProjectData
                    ' As Add Branch: the joined main stem and its last reach flow into a junction
                    ' inserted above DSReach, and the joined branches' types go one level below
                    ' the junction's branch, so each is one more than the branch it flows into.
                    ThisProject.InsertReaches(DSReach, False, 1, enumReachType.rtBranch, $"Confluence with branch {b} ({.Branch(b).Name})")
                    .Branch(b).DSReach = DSReach
                    .Reach(.Branch(b).USReach + .Branch(b).NumReaches - 1).DSReach = DSReach
                    Dim Level As Integer = .Branch(ThisProject.CalcBN(DSReach)).Type + 1
                    For i As Integer = b To .NumBranches
                        .Branch(i).Type += Level
                    Next
                    .Modified = True
                End With
                LoadForm(False)
            End If
            FileClose(fil)
        Catch ex As Exception
            FileClose(fil)
            ErrorMsg("Unable to read the model file " & JoinFileName & ".", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Asks to save a modified project. Returns False when the user cancels, or when saving did not
    ''' happen.
    ''' </summary>
    Private Function SaveIfModified() As Boolean
        Dim Modified As Boolean = False

        For i As Integer = 0 To NumProjects - 1
            If Project(i).ProjectData.Modified Then Modified = True
        Next
        If Not Modified Then Return True

        Select Case MessageBox.Show("The project has been modified; do you want to save your changes?", "Save Project", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
            Case DialogResult.Yes
                SaveFile()
                ' A cancelled Save As or a failed write leaves the project modified.
                Return Not ThisProject.ProjectData.Modified
            Case DialogResult.No
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Fills the Description and Settings tabs (boxes, rate thetas, scale factors) from
    ''' ThisProject.ProjectData: the model's general data, which the property grid edits too.
    ''' </summary>
    Private Sub LoadGeneralInfo()
        Try
            With ThisProject.ProjectData
                txtProjName.Text = .Name
                txtProjDesc1.Text = .Description(0)
                txtProjDesc2.Text = .Description(1)
                txtProjDesc3.Text = .Description(2)
                txtProjDesc4.Text = .Description(3)
                txtProjComments.Text = .Comments
                ' SoilType is one-based, the list zero-based.
                cboSoilType.SelectedIndex = .SoilType - 1

                chkSOD.Checked = .SODFlag
                chkCBOD2.Checked = .CBOD2Flag
                chkPR.Checked = .NetPRFlag
                ' The ammonia toxicity box can never stay checked (chkNH3_CheckedChanged), so it is
                ' left unchecked rather than raising its warning on every load.
                chkNH3.Checked = False

                chkSubst1.Checked = .Substance.Flag
                txtSubst1Name.Text = .Substance.Name
                txtSubst1Units.Text = .Substance.Units

                txtDeltaX.Text = CStr(.DeltaX)
                txtDSRMile.Text = CStr(.DSRMile)
                txtDSElev.Text = CStr(.DSElev)

                optDOASCE.Checked = (.DOSatEqn = enumDOSatEqn.seASCE)
                optDOAPHA.Checked = Not optDOASCE.Checked
                chkDOElev.Checked = .DOElevFlag

                ' SaveForm stores any other choice as a standard by reach.
                Select Case .DOStd.Type
                    Case enumDOStd.doNone
                        optStdNone.Checked = True
                    Case enumDOStd.doGlobal
                        optStdFixed.Checked = True
                    Case enumDOStd.doNatural
                        optStdNatural.Checked = True
                    Case Else
                        optStdUser.Checked = True
                End Select
                txtMinDO.Text = CStr(.DOStd.MinDO)
                ' Stored as a fraction and shown as a percentage.
                txtPctNat.Text = CStr(Math.Round(.DOStd.NaturalMult * 100, 4))
                chkInhibit.Checked = .NH3InhibitFlag

                optVelCalc.Checked = (.VelocityCoefType = enumInputType.itCalc)
                optVelInput.Checked = Not optVelCalc.Checked
                Select Case .PoolRiffleType
                    Case enumPoolRiffle.prPoolRiffle
                        optVelPoolRiffle.Checked = True
                    Case enumPoolRiffle.prChannel
                        optVelChannel.Checked = True
                    Case Else
                        optVelUser.Checked = True
                End Select
                txtC1Coef.Text = CStr(.VelocityExponent)

                'kinetics: SaveForm reads column 2 of rows 1 to 8 in this order
                Dim Row As Integer = 0
                fgKinetics.Rows.Count = 9
                fgKinetics.Cols.Count = 3
                fgKinetics.Cols.Fixed = 1
                fgKinetics.SetReadOnlyColumn(1)
                fgKinetics.Cols(1).WidthDisplay = CreateGraphics.MeasureString("Arbitrary Substance Rate Theta", fgKinetics.Font).Width * 1.1
                fgKinetics.SetRow(Row, "Rate", "Description", "Theta")
                With .Theta
                    fgKinetics.SetRow(Row, "K1d", "CBODu Rate Theta", .K1d)
                    fgKinetics.SetRow(Row, "Kcbod2", "CBODu2 Rate Theta", .Kcbod2)
                    fgKinetics.SetRow(Row, "K3d", "NBODu Rate Theta", .K3d)
                    fgKinetics.SetRow(Row, "K2", "Reaeration Rate Theta", .K2)
                    fgKinetics.SetRow(Row, "Ksod", "SOD Rate Theta", .Ksod)
                    fgKinetics.SetRow(Row, "Kpr", "Net P/R Rate Theta", .Kpr)
                    fgKinetics.SetRow(Row, "Knh3", "TNH3 Rate Theta", .Knh3)
                    fgKinetics.SetRow(Row, "Ksub", "Arbitrary Substance Rate Theta", .Ksubstance)
                End With
            End With
            LoadScaleFactors()
            UpdateScaleFactorLabel()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the main window's controls from ThisProject.ProjectData, the counterpart of SaveForm,
    ''' and shows the tabs in place of the startup picture. A is not used (False in all calls).
    ''' </summary>
    Friend Sub LoadForm(ByVal A As Boolean)
        Try
            LoadGeneralInfo()
            LoadBounds()

            ' The lists of branches and network items; refilling them reloads the branch grids
            ' and the property grid.
            LoadBranchLists()
            LoadReachPropList()

            'other project files
            lvFileList.Items.Clear()
            ilLargeIcons.Images.Clear()
            ilSmallIcons.Images.Clear()
            For i As Integer = 1 To NumOtherProjectFiles
                AddOtherFile(OtherProjectFiles(i))
            Next

            pnlWatermark.Visible = False
            TabMain.Visible = True
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Enables or disables the menu items and toolbar buttons that need an open project. New,
    ''' Build, Open, Open Last, Recent Files, Exit and Help are always enabled.
    ''' </summary>
    Private Sub EnableMenus(ByVal Enable As Boolean)
        For Each Item As ToolStripItem In New ToolStripItem() {msFileSave, msFileSaveAs, msFileClose, msFileText, msFileExcel,
            msFileSetup, msFilePreview, msFilePrint, msVersion, msModelJoin, msModelRun, msModelPartition, msReports,
            tsBtnSave, tsBtnClose, tsBtnExcel, tsBtnPreview, tsBtnPrint, tsBtnMult, tsBtnRun, tsBtnPartition, cboVersion, lblVersion}
            Item.Enabled = Enable
        Next
    End Sub

    ''' <summary>
    ''' Resets the current model's rate thetas, scale factors and error checks to their defaults.
    ''' </summary>
    Private Sub ModelDefaults()
        With ThisProject.ProjectData
            .Theta.Initialize()
            .ScaleFactor.Initialize()
            .Errors.Initialize()
            .Modified = True
        End With
        LoadForm(False)
    End Sub

#End Region

#Region "Form closing"

    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' A box whose check failed (an empty project name) does not keep the program open; only
        ' SaveIfModified can.
        e.Cancel = False
        SaveForm()
        ' Cancel keeps the program open.
        If Not SaveIfModified() Then e.Cancel = True
    End Sub

    Private Sub frmMain_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        mru.SaveToRegistry()
        SaveWindowPos("DOSAG", Me)
        ' Set only when an update check downloaded an installer: it runs once the program has closed.
        If ShutdownCommandline <> "" Then Shell(ShutdownCommandline, AppWinStyle.NormalFocus)
    End Sub

#End Region

End Class
