Option Explicit On

Imports C1.Win.Chart.Annotation

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ' The branch and its reaches (from index 1) copied by btnCopyBranch for btnPasteBranch.
    Private CopiedBranch As structBranch
    Private CopiedReach() As structReach
    ' The network item shown when the Network tab was left, shown again when it is entered.
    Private ReachPropText As String = ""

    Private Sub frmMain_Load_Profile(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lyrProfile = New AnnotationLayer(chtProfile)
        ' The order follows the Choose in DrawGraph.
        cboProfileCat.Items.AddRange(New Object() {"Elevation (ft msl)", "Slope (ft/mi)", "Water Temperature (°C)", "pH",
            "Cumulative Flow (cfs)", "Cumulative Travel Time (days)", "CBODu Decay Rate (1/day)", "CBODu2 Decay Rate (1/day)",
            "NBODu Decay Rate (1/day)", "TNH3 Decay Rate (1/day)", "Arbitrary Substance Decay Rate (1/day)",
            "Reaeration Rate (1/day)", "SOD Rate (mg/L/day)", "Net P/R Rate (mg/L/day)", "Tsivoglou Escape Coefficient"})
    End Sub

    Private Sub frmMain_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyUp
        '-- F1 toggles context-sensitive help as the Help menu item does
        If e.KeyCode = Keys.F1 Then msHelpWhatsThis.PerformClick()
    End Sub

#Region "Tabs"

    Private Sub TabMain_Deselecting(ByVal sender As Object, ByVal e As TabControlCancelEventArgs) Handles TabMain.Deselecting
        ' Runs while the tab being left is still the current one, so the network combo's handler
        ' still saves: going back to "General Info" makes it save the property grid.
        If e.TabPageIndex = 2 Then SaveBranchGrids()
        If e.TabPageIndex = 3 Then
            ReachPropText = cboReachProp.Text
            ParkReachProp()
        End If
    End Sub

    Private Sub TabMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TabMain.SelectedIndexChanged
        '-- entering a tab loads it from the model
        Select Case TabMain.SelectedIndex
            Case 2
                LoadBranch()
            Case 3
                ' The grid shows "General Info" as left, then the item shown last time; the
                ' general data is first taken from the Description and Settings tabs.
                SaveForm()
                LoadProperties()
                Dim i As Integer = cboReachProp.FindStringExact(ReachPropText)
                If i > 0 Then cboReachProp.SelectedIndex = i
                DrawNetwork()
            Case 4
                If cboProfileCat.SelectedIndex = -1 Then cboProfileCat.SelectedIndex = 0 Else DrawGraph()
        End Select
    End Sub

    Private Sub TabModel_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TabModel.SelectedIndexChanged
        '-- the pages' summaries count the branches and reaches using each method
        Dim nSoil, nDepth, nFixedK2, nTsivoglou, nDobbins As Integer

        UpdateScaleFactorLabel()
        With ThisProject.ProjectData
            For b As Integer = 1 To .NumBranches
                With .Branch(b)
                    If .VelocityEqn = enumVelocityEqn.veGeorgiaSoil Then nSoil += 1
                    If .DepthFlag Then nDepth += 1
                    For r As Integer = .USReach To .USReach + .NumReaches - 1
                        With ThisProject.ProjectData.Reach(r)
                            ' K2 applies to stream reaches only.
                            If .Type <> enumReachType.rtStream Then
                            ElseIf .K2.Type = enumInputType.itInput Then
                                nFixedK2 += 1
                            ElseIf ThisProject.ProjectData.Branch(b).ReaerationEqn = enumReaerationEqn.reTsivoglou Then
                                nTsivoglou += 1
                            Else
                                nDobbins += 1
                            End If
                        End With
                    Next
                End With
            Next
            frameSoilEqn.Text = String.Format("Georgia Soil Equation Method ({0} branches use this)", nSoil)
            frameVelocityEqn.Text = String.Format("Velocity Coefficient Method ({0} branches use this)", .NumBranches - nSoil)
            lblDepthSummary.Text = String.Format("{0} branches perform depth calculations; {1} reaches use fixed K2 values, {2} use Tsivoglou-Wallace, {3} use Dobbins-O'Connor",
                nDepth, nFixedK2, nTsivoglou, nDobbins)
        End With
    End Sub

    Private Sub TabBranch_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TabBranch.SelectedIndexChanged
        ' Saving and reloading shows edits made on one page, and the values calculated from
        ' them, on the others.
        SaveBranchGrids()
    End Sub

#End Region

#Region "Settings"

    Private Sub opt_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optStdFixed.CheckedChanged, optStdNatural.CheckedChanged,
        optVelCalc.CheckedChanged, optVelUser.CheckedChanged, chkSubst1.CheckedChanged
        '-- enables the entries each option governs
        txtMinDO.Enabled = optStdFixed.Checked
        txtPctNat.Enabled = optStdNatural.Checked
        lblPctNat.Enabled = optStdNatural.Checked
        grpVelocity.Enabled = optVelCalc.Checked
        txtC1Coef.Enabled = optVelUser.Checked
        lblSubst1Name.Enabled = chkSubst1.Checked
        txtSubst1Name.Enabled = chkSubst1.Checked
        LblSubst1Units.Enabled = chkSubst1.Checked
        txtSubst1Units.Enabled = chkSubst1.Checked
    End Sub

    Private Sub btnMap_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMap.Click
        Dim frm As New frmMap
        ' The map's Tag holds the province number "1" to "5".
        If frm.ShowDialog(Me) = DialogResult.OK Then cboSoilType.SelectedIndex = CInt(frm.Tag) - 1
        frm.Dispose()
    End Sub

    Private Sub btnReset_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnReset.Click
        ThisProject.ProjectData.Errors.Initialize()
        LoadBounds()
    End Sub

    Private Sub btnResetAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnResetAll.Click
        ThisProject.ProjectData.ScaleFactor.Initialize()
        LoadScaleFactors()
        UpdateScaleFactorLabel()
    End Sub

    ''' <summary>
    ''' Fills fgBounds and lstIntegrity from ProjectData.Errors, in the rows and items SaveForm reads.
    ''' </summary>
    Private Sub LoadBounds()
        Dim row As Integer = 0

        With ThisProject.ProjectData.Errors
            fgBounds.Rows.Count = 6
            fgBounds.Cols.Count = 4
            fgBounds.SetRow(row, "Parameter", "Units", "Lower|Bound", "Upper|Bound")
            fgBounds.SetRow(row, "Depth", "ft", .Depth.LBound, .Depth.UBound)
            fgBounds.SetRow(row, "Velocity", "fps", .Velocity.LBound, .Velocity.UBound)
            fgBounds.SetRow(row, "Reaeration", "1/day", .Reaeration.LBound, .Reaeration.UBound)
            fgBounds.SetRow(row, "SOD Rate", "g/m2/day", .SODRate.LBound, .SODRate.UBound)
            fgBounds.SetRow(row, "SOD", "mg/L/day", .SOD.LBound, .SOD.UBound)
            lstIntegrity.SetItemChecked(0, .DODef.CheckIt)
            lstIntegrity.SetItemChecked(1, .Flow_Soil.CheckIt)
        End With
    End Sub

    ''' <summary>
    ''' Fills fgScaleFactors from ProjectData.ScaleFactor, in the rows SaveForm reads.
    ''' </summary>
    Private Sub LoadScaleFactors()
        Dim row As Integer = 0

        With ThisProject.ProjectData.ScaleFactor
            fgScaleFactors.Rows.Count = 27
            fgScaleFactors.Cols.Count = 2
            fgScaleFactors.SetRow(row, "Parameter", "Scale|Factor")
            fgScaleFactors.SetRow(row, "Lateral Inflow", .Flow.Flow)
            fgScaleFactors.SetRow(row, "Lateral Stream Yield", .Flow.Factor)
            fgScaleFactors.SetRow(row, "Lateral Inflow Drainage Area", .Area)
            fgScaleFactors.SetRow(row, "Lateral Inflow DO", .DOx.DOx)
            fgScaleFactors.SetRow(row, "Lateral Inflow Percent Saturation", .DOx.PctSat)
            fgScaleFactors.SetRow(row, "Lateral Inflow CBODu", .CBOD)
            fgScaleFactors.SetRow(row, "Lateral Inflow CBODu2", .CBOD2)
            fgScaleFactors.SetRow(row, "Lateral Inflow NBODu", .NBOD)
            fgScaleFactors.SetRow(row, "Lateral Inflow TNH3", .NH3)
            fgScaleFactors.SetRow(row, "Lateral Inflow Arbitrary Substance", .Substance)
            ' UpdateScaleFactorLabel and the validation know this row by "Temperature".
            fgScaleFactors.SetRow(row, "Water Temperature, +/- °C", .Temp)
            fgScaleFactors.SetRow(row, "Lateral Inflow pH", .pH)
            fgScaleFactors.SetRow(row, "Stream Water Depth", .Depth)
            fgScaleFactors.SetRow(row, "Stream Velocity", .Velocity.Velocity)
            fgScaleFactors.SetRow(row, "Stream Velocity Coefficient", .Velocity.Coefficient)
            fgScaleFactors.SetRow(row, "Stream Velocity Exponent", .Velocity.Exponent)
            fgScaleFactors.SetRow(row, "Reaeration Rate Factor", .K2.K2)
            fgScaleFactors.SetRow(row, "Tsivoglou Esc Coefficient", .K2.EscCoefficient)
            fgScaleFactors.SetRow(row, "SOD Rate Factor", .Ksod)
            fgScaleFactors.SetRow(row, "Bottom Fraction", .BotFrac)
            fgScaleFactors.SetRow(row, "Net P/R Rate Factor", .Kpr)
            fgScaleFactors.SetRow(row, "CBODu Rate Factor", .K1d)
            fgScaleFactors.SetRow(row, "CBODu2 Rate Factor", .Kcbod2)
            fgScaleFactors.SetRow(row, "NBODu Rate Factor", .K3d)
            fgScaleFactors.SetRow(row, "TNH3 Rate Factor", .KNH3)
            fgScaleFactors.SetRow(row, "Arbitrary Substance Rate Factor", .KSubstance)
        End With
    End Sub

#End Region

#Region "Branch data"

    ''' <summary>
    ''' Saves the branch grids into ThisProject.ProjectData with SaveForm's -1 toggle. Putting the
    ''' branch back reloads them through cboBranch_SelectedIndexChanged.
    ''' </summary>
    Private Sub SaveBranchGrids()
        Dim branchIndex As Integer = cboBranch.SelectedIndex
        cboBranch.SelectedIndex = -1
        SaveBranch(branchIndex)
        cboBranch.SelectedIndex = branchIndex
    End Sub

    ''' <summary>
    ''' Fills the branch lists of the Branch/Reach and Profiles tabs (item 0 for all branches, then
    ''' "n. name") and keeps their selections; refilling cboBranch reloads the branch grids.
    ''' </summary>
    Private Sub LoadBranchLists()
        For Each cbo As ComboBox In {cboBranch, cboBranchProfile}
            Dim Index As Integer = cbo.SelectedIndex
            ' Clearing the selection first tells cboBranch_SelectedIndexChanged there is nothing to save.
            cbo.SelectedIndex = -1
            cbo.Items.Clear()
            cbo.Items.Add("(Display All Branches)")
            For b As Integer = 1 To ThisProject.ProjectData.NumBranches
                cbo.Items.Add(b & ". " & ThisProject.ProjectData.Branch(b).Name)
            Next
            cbo.SelectedIndex = Math.Min(Math.Max(Index, 0), cbo.Items.Count - 1)
        Next
    End Sub

    Private Sub cboBranch_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboBranch.SelectedIndexChanged
        '-- saves the branch shown before and shows the new one
        Static nPrevBranch As Integer = -1

        ' Whoever clears the selection (SaveForm's toggle, a refill of the list) has saved the
        ' grids already, so nothing is saved then, nor when a branch is shown next.
        If cboBranch.SelectedIndex <> -1 Then
            SaveBranch(nPrevBranch)
            LoadBranch()
        End If
        nPrevBranch = cboBranch.SelectedIndex
    End Sub

    Private Sub cboStreamCat_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboStreamCat.SelectedIndexChanged
        Static nPrevCat As Integer = -1

        If cboBranch.SelectedIndex <> -1 Then
            SaveStreamCat(cboBranch.SelectedIndex, nPrevCat)
            LoadStreamCat()
        End If
        nPrevCat = cboStreamCat.SelectedIndex
    End Sub

    Private Sub cboTribCat_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboTribCat.SelectedIndexChanged
        Static nPrevCat As Integer = -1

        If cboBranch.SelectedIndex <> -1 Then
            SaveTrib_HWCat(True, cboBranch.SelectedIndex, nPrevCat)
            LoadTrib_HWCat(True)
        End If
        nPrevCat = cboTribCat.SelectedIndex
    End Sub

    Private Sub cboHeadwaterCat_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboHeadwaterCat.SelectedIndexChanged
        Static nPrevCat As Integer = -1

        If cboBranch.SelectedIndex <> -1 Then
            SaveTrib_HWCat(False, cboBranch.SelectedIndex, nPrevCat)
            LoadTrib_HWCat(False)
        End If
        nPrevCat = cboHeadwaterCat.SelectedIndex
    End Sub

    Private Sub cboCalCat_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboCalCat.SelectedIndexChanged
        Static nPrevCat As Integer = -1

        If cboBranch.SelectedIndex <> -1 Then
            SaveCalCat(cboBranch.SelectedIndex, nPrevCat)
            LoadCalCat()
        End If
        nPrevCat = cboCalCat.SelectedIndex
    End Sub

    ''' <summary>
    ''' Writes the header row of a category grid and sets its columns by caption: option columns
    ''' get the Fixed/Calculated list, the CalcCols are read-only, and the columns of switched-off
    ''' constituents are hidden (their cells are still saved).
    ''' </summary>
    Private Sub SetCatHeader(ByVal fg As MyFlexGrid, ByVal Head As List(Of Object), ByVal ParamArray CalcCols() As String)
        Dim row As Integer = 0

        With fg
            ' Shrinking to one column first drops the settings of the previous category.
            .Cols.Count = 1
            .Cols.Count = Head.Count
            .SetRow(row, Head.ToArray)
            For c As Integer = 2 To Head.Count - 1
                If Head(c) Like "*|Option" Then .Cols(c).ComboList = "Fixed|Calculated"
                If Array.IndexOf(CalcCols, Head(c)) <> -1 Then .SetReadOnlyColumn(c)
                .Cols(c).Visible = Not ((Head(c) Like "CBODu2|*" And Not ThisProject.ProjectData.CBOD2Flag) Or
                    (Head(c) Like "TNH3|*" And Not ThisProject.ProjectData.ToxicFlag) Or
                    (c = Head.IndexOf(ThisProject.ProjectData.Substance.Name & "|" & ThisProject.ProjectData.Substance.Units) And Not ThisProject.ProjectData.Substance.Flag))
            Next
        End With
    End Sub

    ''' <summary>
    ''' Fills fgTribs (the tributary reaches of the branch) or fgHeadwaters (one row per branch)
    ''' for the category selected in cboTribCat or cboHeadwaterCat: area and flow, temperature and
    ''' DO, water quality, or all of them.
    ''' </summary>
    Private Sub LoadTrib_HWCat(ByVal IsTrib As Boolean)
        Try
            Dim br As Integer = cboBranch.SelectedIndex
            Dim cat As Integer = IIf(IsTrib, cboTribCat.SelectedIndex, cboHeadwaterCat.SelectedIndex)
            Dim fg As MyFlexGrid = IIf(IsTrib, fgTribs, fgHeadwaters)
            Dim row As Integer = 1

            With ThisProject.ProjectData
                Dim Head As New List(Of Object) From {IIf(IsTrib, "Reach|No.", "Branch|No."), IIf(IsTrib, "Reach|Name", "Branch|Name")}
                If cat = 0 Or cat = 3 Then Head.AddRange({"Streamflow|Option", "Fixed Flow|cfs", "Drainage|Area, sq mi", "Stream Yield|cfs/sq mi", "Streamflow|cfs"})
                If cat = 1 Or cat = 3 Then Head.AddRange({"Water Temp|°C", "DO|Option", "Fixed DO|mg/L", "Percent|Saturation", "DO|mg/L"})
                If cat = 2 Or cat = 3 Then Head.AddRange({"CBODu|mg/L", "CBODu2|mg/L", "NBODu|mg/L", "TNH3|mg/L", .Substance.Name & "|" & .Substance.Units})
                SetCatHeader(fg, Head, "Streamflow|cfs", "DO|mg/L")

                'refresh calculated values
                ThisProject.CalcFlow()
                ThisProject.CalcDoDef()

                If IsTrib Then
                    With .Branch(br)
                        For r As Integer = .USReach To .USReach + .NumReaches - 1
                            With ThisProject.ProjectData.Reach(r)
                                If .Type = enumReachType.rtTributary Then
                                    SetTrib_HWRow(fg, row, cat, r, .Name, .Flow, .Area, .Temp, .DOx, .CBOD, .CBOD2, .NBOD, .NH3, .Substance)
                                End If
                            End With
                        Next
                    End With
                Else
                    For b As Integer = 1 To .NumBranches
                        If br = 0 Or br = b Then
                            With .Branch(b).Headwater
                                SetTrib_HWRow(fg, row, cat, b, ThisProject.ProjectData.Branch(b).Name, .Flow, .Area, .Temp, .DOx, .CBOD, .CBOD2, .NBOD, .NH3, .Substance)
                            End With
                        End If
                    Next
                End If
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Writes one row of fgTribs or fgHeadwaters in the column order of LoadTrib_HWCat's header.
    ''' </summary>
    Private Sub SetTrib_HWRow(ByVal fg As MyFlexGrid, ByRef row As Integer, ByVal cat As Integer, ByVal Num As Integer, ByVal Name As String,
                              ByVal Flow As structFlow, ByVal Area As Double, ByVal Temp As Double, ByVal DOx As structDO,
                              ByVal CBOD As Double, ByVal CBOD2 As Double, ByVal NBOD As Double, ByVal NH3 As Double, ByVal Substance As Double)
        Dim Values As New List(Of Object) From {Num, Name}

        If cat = 0 Or cat = 3 Then Values.AddRange(New Object() {TypeDesc(Flow.Type), Flow.Flow, Area, Flow.Factor, Flow.CalcFlow.ToString("0.00")})
        If cat = 1 Or cat = 3 Then Values.AddRange(New Object() {Temp, TypeDesc(DOx.Type), DOx.DOx, DOx.PctSat, DOx.CalcDO.ToString("0.00")})
        If cat = 2 Or cat = 3 Then Values.AddRange(New Object() {CBOD, CBOD2, NBOD, NH3, Substance})
        fg.SetRow(row, Values.ToArray)
    End Sub

    ''' <summary>
    ''' Saves fgTribs or fgHeadwaters for the branch and category they were last loaded with.
    ''' </summary>
    Private Sub SaveTrib_HWCat(ByVal IsTrib As Boolean, ByVal LastSelectedIndex As Integer, ByVal LastSelectedCat As Integer)
        Try
            Dim fg As MyFlexGrid = IIf(IsTrib, fgTribs, fgHeadwaters)
            ' Row 0 is the header.
            Dim row As Integer = 1

            With ThisProject.ProjectData
                If IsTrib Then
                    With .Branch(LastSelectedIndex)
                        For r As Integer = .USReach To .USReach + .NumReaches - 1
                            With ThisProject.ProjectData.Reach(r)
                                If .Type = enumReachType.rtTributary Then
                                    GetTrib_HWRow(fg, row, LastSelectedCat, .Flow, .Area, .Temp, .DOx, .CBOD, .CBOD2, .NBOD, .NH3, .Substance)
                                End If
                            End With
                        Next
                    End With
                Else
                    For b As Integer = 1 To .NumBranches
                        If LastSelectedIndex = 0 Or LastSelectedIndex = b Then
                            With .Branch(b).Headwater
                                GetTrib_HWRow(fg, row, LastSelectedCat, .Flow, .Area, .Temp, .DOx, .CBOD, .CBOD2, .NBOD, .NH3, .Substance)
                            End With
                        End If
                    Next
                End If
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reads one row of fgTribs or fgHeadwaters back, stepping over the calculated columns, and
    ''' moves row on.
    ''' </summary>
    Private Sub GetTrib_HWRow(ByVal fg As MyFlexGrid, ByRef row As Integer, ByVal cat As Integer,
                              ByRef Flow As structFlow, ByRef Area As Double, ByRef Temp As Double, ByRef DOx As structDO,
                              ByRef CBOD As Double, ByRef CBOD2 As Double, ByRef NBOD As Double, ByRef NH3 As Double, ByRef Substance As Double)
        Dim c As Integer = 2

        If cat = 0 Or cat = 3 Then
            Flow.Type = fg.GetCell(row, c, TypeDesc, False)
            Flow.Flow = fg.GetCell(row, c, Nothing, False)
            Area = fg.GetCell(row, c, Nothing, False)
            Flow.Factor = fg.GetCell(row, c, Nothing, False)
            c += 1 'calc flow column
        End If
        If cat = 1 Or cat = 3 Then
            Temp = fg.GetCell(row, c, Nothing, False)
            DOx.Type = fg.GetCell(row, c, TypeDesc, False)
            DOx.DOx = fg.GetCell(row, c, Nothing, False)
            DOx.PctSat = fg.GetCell(row, c, Nothing, False)
            c += 1 'calc DO column
        End If
        If cat = 2 Or cat = 3 Then
            CBOD = fg.GetCell(row, c, Nothing, False)
            CBOD2 = fg.GetCell(row, c, Nothing, False)
            NBOD = fg.GetCell(row, c, Nothing, False)
            NH3 = fg.GetCell(row, c, Nothing, False)
            Substance = fg.GetCell(row, c, Nothing, False)
        End If
        row += 1
    End Sub

    ''' <summary>
    ''' Fills fgCalibration for the category selected in cboCalCat, in the rows and columns
    ''' SaveCalCat reads: each branch's reaches along DSReach, then its end-of-branch row.
    ''' </summary>
    Private Sub LoadCalCat()
        Try
            Dim br As Integer = cboBranch.SelectedIndex
            Dim cat As Integer = cboCalCat.SelectedIndex
            Dim row As Integer = 1

            With ThisProject.ProjectData
                Dim Head As New List(Of Object) From {"Reach|No.", "Reach|Name"}
                If cat = 0 Or cat = 2 Then Head.AddRange({"DO|mg/L", "DO Deficit|mg/L", "CBODu|mg/L", "CBODu2|mg/L", "NBODu|mg/L", "TNH3|mg/L", .Substance.Name & "|" & .Substance.Units})
                If cat = 1 Or cat = 2 Then Head.AddRange({"DO Saturation|mg/L", "Flow|cfs", "Velocity|fps", "Depth|ft", "Water Temp|°C", "pH|std units"})
                SetCatHeader(fgCalibration, Head)

                For b As Integer = 1 To .NumBranches
                    If br = 0 Or br = b Then
                        Dim r As Integer = .Branch(b).USReach
                        For i As Integer = 1 To .Branch(b).NumReaches
                            SetCalRow(row, cat, r, .Reach(r).Name, .Reach(r).Calibration)
                            r = .Reach(r).DSReach
                        Next
                        ' r is now the reach below the branch: 9999 ends the model.
                        SetCalRow(row, cat, IIf(r = EOM, "EOM", "EOB"), "End of " & IIf(r = EOM, "Model", "Branch"), .Branch(b).Calibration)
                    End If
                Next
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Writes one row of fgCalibration; a value with no observation (NaN) shows as a blank cell.
    ''' </summary>
    Private Sub SetCalRow(ByRef row As Integer, ByVal cat As Integer, ByVal Num As Object, ByVal Name As String, ByVal Cal As structCalibration)
        Dim Values As New List(Of Object) From {Num, Name}
        Dim Cells As New List(Of Double)

        With Cal
            If cat = 0 Or cat = 2 Then Cells.AddRange({.DOx, .DODef, .CBOD, .CBOD2, .NBOD, .NH3, .Substance})
            If cat = 1 Or cat = 2 Then Cells.AddRange({.DOSat, .Flow, .Velocity, .Depth, .Temp, .pH})
        End With
        For Each v As Double In Cells
            Values.Add(IIf(Double.IsNaN(v), "", v))
        Next
        fgCalibration.SetRow(row, Values.ToArray)
    End Sub

#End Region

#Region "Network"

    ''' <summary>
    ''' Fills cboReachProp: "General Info", then for each branch a "--" separator, "Branch n. name"
    ''' and its reaches "Reach n. name". The property grid is emptied and the combo left on "General
    ''' Info" before the list changes, since the grid may show an item of the structure before the
    ''' change (or of another project) that must not be saved over the new one.
    ''' </summary>
    Private Sub LoadReachPropList()
        fgReachProp.Rows.Count = fgReachProp.Rows.Fixed
        If cboReachProp.SelectedIndex > 0 Then cboReachProp.SelectedIndex = 0
        With cboReachProp.Items
            While .Count > 1
                .RemoveAt(.Count - 1)
            End While
            If .Count = 0 Then .Add("General Info")
            For b As Integer = 1 To ThisProject.ProjectData.NumBranches
                With ThisProject.ProjectData.Branch(b)
                    cboReachProp.Items.Add("--------------------")
                    cboReachProp.Items.Add("Branch " & b & ". " & .Name)
                    For r As Integer = .USReach To .USReach + .NumReaches - 1
                        cboReachProp.Items.Add("Reach " & r & ". " & ThisProject.ProjectData.Reach(r).Name)
                    Next
                End With
            Next
        End With
        cboReachProp.SelectedIndex = 0
        LoadProperties()
    End Sub

    ''' <summary>
    ''' Goes back to "General Info". On the Network tab the combo's handler first saves the item
    ''' shown, so the property grid and the handler's previous index then both stand for item 0.
    ''' </summary>
    Private Sub ParkReachProp()
        If cboReachProp.SelectedIndex > 0 Then
            cboReachProp.SelectedIndex = 0
        ElseIf cboReachProp.SelectedIndex = 0 And TabMain.SelectedIndex = 3 Then
            SaveProperties(0)
        End If
    End Sub

    Private Sub chkDisp_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkDispNames.CheckedChanged, chkDispTribs.CheckedChanged,
        chkDispIntakes.CheckedChanged, chkDispDams.CheckedChanged
        DrawNetwork()
    End Sub

    Private Sub btnDisp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDispAll.Click, btnDispNone.Click
        ' Each box that changes redraws the network.
        For Each chk As CheckBox In {chkDispNames, chkDispTribs, chkDispIntakes, chkDispDams}
            chk.Checked = sender Is btnDispAll
        Next
    End Sub

    Private Sub fgReachProp_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles fgReachProp.MouseMove
        '-- Sets the tooltip to the property under the mouse, which may be wider than its cells.
        Dim s As String = ""

        With fgReachProp
            If .MouseRow >= .Rows.Fixed Then s = .Item(.MouseRow, 0) & IIf(.Item(.MouseRow, 1) & "" = "", "", ": " & .Item(.MouseRow, 1))
        End With
        ' Setting the same text again would restart the tooltip's delay at every move.
        If ToolTip.GetToolTip(fgReachProp) <> s Then ToolTip.SetToolTip(fgReachProp, s)
    End Sub

    '-------------------------------------------------------------------------------------------------------------
    '   Function	: CheckModel()
    '   Purpose     : Checks the model structure with CalcProcess, showing the green or red light
    '-------------------------------------------------------------------------------------------------------------
    Private Function CheckModel(Optional ByVal Silent As Boolean = True) As Boolean
        CheckModel = ThisProject.CalcProcess(Silent)
        picGreen.Visible = CheckModel
        picRed.Visible = Not CheckModel
    End Function

    Private Sub btnCheck_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCheck.Click
        ' CalcProcess lists the problems it finds.
        If CheckModel(False) Then MessageBox.Show("No problems were found in your model's structure.", "Check Model", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

#End Region

#Region "Model structure"

    ''' <summary>
    ''' Before a structure edit: the branch grids and the property grid go back into the model,
    ''' since their rows follow the structure before the edit.
    ''' </summary>
    Private Sub SaveBeforeEdit()
        SaveBranchGrids()
        ParkReachProp()
    End Sub

    ''' <summary>
    ''' After a structure edit: the lists, the grids and the network item list are filled again.
    ''' clsProject has marked the project modified.
    ''' </summary>
    Private Sub ReloadAfterEdit()
        LoadBranchLists()
        LoadReachPropList()
    End Sub

    ''' <summary>
    ''' Asks for the name of the new branch, for the reach it flows into when DSReach is not a reach
    ''' (a branch junction is inserted before that reach) and, unless the copied branch is pasted,
    ''' for its number of reaches.
    ''' </summary>
    Private Sub AddBranch(ByVal DSReach As Integer, Optional ByVal Paste As Boolean = False)
        Try
            Dim Title As String = IIf(Paste, "Paste Branch", "Add Branch")
            Dim Name As String = InputBox("Name of the new branch:", Title, IIf(Paste, CopiedBranch.Name, "New Branch"))
            If Name = "" Then Exit Sub
            If DSReach < 1 Or DSReach > ThisProject.ProjectData.NumReaches Then
                DSReach = Val(InputBox("Number of the reach the new branch flows into (a branch junction is inserted above it):", Title))
                If DSReach < 1 Or DSReach > ThisProject.ProjectData.NumReaches Then Exit Sub
            End If
            Dim NumReaches As Integer = 1
            If Not Paste Then
                NumReaches = Val(InputBox("Number of reaches in the new branch:", Title, "1"))
                If NumReaches < 1 Then Exit Sub
            End If

            SaveBeforeEdit()
            If Paste Then
                Dim NewBranch As structBranch = CopiedBranch.Copy
                NewBranch.Name = Name
                ThisProject.AddBranch(Name, DSReach, False, NewBranch, CopiedReach)
            Else
                ThisProject.AddBranch(Name, DSReach, False, NumReaches, enumReachType.rtStream)
            End If
            ReloadAfterEdit()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub DeleteBranch(ByVal Branch As Integer)
        '-- deletes the branch, or the last one for 0; clsProject asks for confirmation
        Try
            SaveBeforeEdit()
            ThisProject.DeleteBranch(IIf(Branch = 0, ThisProject.ProjectData.NumBranches, Branch))
            ReloadAfterEdit()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for the type and the name of the new reaches and inserts Count of them before Reach, or
    ''' after it when After is set.
    ''' </summary>
    Private Sub InsertReach(ByVal Reach As Integer, ByVal After As Boolean, ByVal Count As Integer)
        Try
            Dim Title As String = IIf(After, "Append Reaches", "Insert Reach")
            Dim ReachType As Integer = Val(InputBox(String.Format("Type of the new reach (1 {0}, 2 {1}, 3 {2}, 4 {3}):",
                ReachDesc(1), ReachDesc(2), ReachDesc(3), ReachDesc(4)), Title, "1"))
            If ReachType < enumReachType.rtStream Or ReachType > enumReachType.rtTributary Then Exit Sub
            Dim Name As String = InputBox("Name of the new reach:", Title, "New " & ReachDesc(ReachType))
            If Name = "" Then Exit Sub

            SaveBeforeEdit()
            ThisProject.InsertReaches(Reach, After, Count, ReachType, Name)
            ReloadAfterEdit()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub DeleteReach(ByVal Reach As Integer)
        '-- deletes the reach, or the last one for 0; clsProject asks for confirmation
        Try
            SaveBeforeEdit()
            ThisProject.DeleteReach(IIf(Reach = 0, ThisProject.ProjectData.NumReaches, Reach))
            ReloadAfterEdit()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub btnAddBranch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddBranch.Click
        ' The reach the branch flows into is asked for.
        AddBranch(EOM)
    End Sub

    Private Sub btnDeleteBranch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDeleteBranch.Click
        ' Column 0 holds the branch number; a single branch is shown in row 1.
        DeleteBranch(Val(fgGeneral(Math.Max(fgGeneral.Row, 1), 0)))
    End Sub

    Private Sub btnInsertReach_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInsertReach.Click
        InsertReach(Val(fgReaches(Math.Max(fgReaches.Row, 1), 0)), False, 1)
    End Sub

    Private Sub btnDeleteReach_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDeleteReach.Click
        DeleteReach(Val(fgReaches(Math.Max(fgReaches.Row, 1), 0)))
    End Sub

    Private Sub btnAddDam_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddDam.Click
        '-- adds a dam reach above the reach selected on the Reaches page
        Try
            Dim Name As String = InputBox("Name of the new dam:", "Add Dam", "New Dam")
            If Name = "" Then Exit Sub
            Dim Reach As Integer = Val(fgReaches(Math.Max(fgReaches.Row, 1), 0))

            SaveBeforeEdit()
            ThisProject.AddDam(Name, Reach, False)
            ReloadAfterEdit()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub btnDeleteDam_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDeleteDam.Click
        '-- deletes the dam of the row selected on the Dams page; clsProject asks for confirmation
        Try
            Dim Reach As Integer = Val(fgDams(Math.Max(fgDams.Row, 1), 0))

            For d As Integer = 1 To ThisProject.ProjectData.NumDams
                If ThisProject.ProjectData.Dam(d).ReachNum = Reach Then
                    SaveBeforeEdit()
                    ThisProject.DeleteDam(d)
                    ReloadAfterEdit()
                    Exit For
                End If
            Next
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub btnCopyBranch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCopyBranch.Click
        '-- copies the selected branch and its reaches for btnPasteBranch
        Try
            SaveBranchGrids()
            Dim b As Integer = Val(fgGeneral(Math.Max(fgGeneral.Row, 1), 0))
            CopiedBranch = ThisProject.GetBranch(b).Copy
            ReDim CopiedReach(CopiedBranch.NumReaches)
            For i As Integer = 1 To CopiedBranch.NumReaches
                CopiedReach(i) = ThisProject.ProjectData.Reach(CopiedBranch.USReach + i - 1)
            Next
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub btnPasteBranch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPasteBranch.Click
        If CopiedReach Is Nothing Then
            ErrorMsg("Please first copy the branch you want to paste.", Nothing)
        Else
            AddBranch(EOM, True)
        End If
    End Sub

#End Region

#Region "Profiles"

    Private Sub cboProfile_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles cboBranchProfile.SelectedIndexChanged, cboProfileCat.SelectedIndexChanged,
        chkLegend.CheckedChanged
        ' DrawGraph needs a branch; the list is empty while it is filled.
        If cboBranchProfile.SelectedIndex <> -1 Then DrawGraph()
    End Sub

#End Region

End Class
