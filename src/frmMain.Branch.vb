' Builds the branch editor for the main form, with two routines. LoadBranch fills every data grid
' from the project model for the branch picked in cboBranch, where index 0 stands for the whole
' model. SaveBranch writes the grids back into the model for the branch index that was shown
' before. Both go through the grids in the same order, header row first and then one row per
' branch, reach or feature, so a row's position is what links it to its model record. Branch(0) is
' rebuilt on every load to cover reach 1 through the last reach, and the per-type reach counts are
' refreshed before any grid is sized from them.
Imports C1.Win.FlexGrid

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Initialization"

    ''' <summary>
    ''' Index 0 in cboBranch loads the whole model through Branch(0). Any other index loads that one
    ''' branch. Exceptions are passed to ErrorMsg, so a failure partway through can leave some grids
    ''' filled and others stale.
    ''' </summary>
    Private Sub LoadBranch()

        'PURPOSE: Load branch data into the form

        Try

            ' With nothing selected there is no branch to show, so the grids are left as they are.
            If cboBranch.SelectedIndex = -1 Then Exit Sub
            Dim Row, Reach As Integer
            Dim DSBranch, ReachTypeList As String

            ' The selected index is used directly as the branch number, so combo item N must match
            ' Branch(N).
            Dim LoadBranchNum As Integer = cboBranch.SelectedIndex
            Dim fg As MyFlexGrid

            With ThisProject.ProjectData

                ' Recount reaches by type for each branch. A branch's reaches are the contiguous
                ' numbers USReach to USReach+NumReaches-1, and Type indexes one of eight slots (0
                ' to 7). The grid sizes below depend on these counts.
                For Branch = 1 To .NumBranches
                    With .Branch(Branch)
                        .NumReachType = New Integer(7) {}
                        For Reach = .USReach To .USReach + .NumReaches - 1
                            .NumReachType(ThisProject.ProjectData.Reach(Reach).Type) += 1
                        Next
                    End With
                Next

                ' Model-wide counts come from a straight scan of every reach, and they are also
                ' copied into Branch(0).
                .NumReachType = New Integer(7) {}
                For Reach = 1 To .NumReaches
                    .NumReachType(.Reach(Reach).Type) += 1
                Next
                ' Branch(0) is made to span the whole model, reaches 1 to NumReaches, so the
                ' single-branch code paths below also serve the all-branches view.
                With .Branch(0)
                    .USReach = 1
                    .NumReaches = ThisProject.ProjectData.NumReaches
                    For I = 0 To 7
                        .NumReachType(I) = ThisProject.ProjectData.NumReachType(I)
                    Next
                End With

                'Setup / Load into flexGrid
                'Load fgGeneral
                fg = fgGeneral
                ' One header row plus either every branch or the single selected one. For example,
                ' 4 branches in the all view gives 5 rows.
                fg.Rows.Count = IIf(LoadBranchNum = 0, .NumBranches, 1) + 1
                fg.Cols.Count = 8
                ' Dropdown choices for depth flag, reaeration formula and velocity formula.
                ' SaveBranch turns the chosen text back into an equation number by looking it up
                ' in the same description arrays.
                fg.Cols(4).ComboList = "Yes|No"
                fg.Cols(5).ComboList = clsProject.ReaerationEqnDesc(1) + "|" + clsProject.ReaerationEqnDesc(2)
                fg.Cols(7).ComboList = clsProject.VelocityEqnDesc(1) + "|" + clsProject.VelocityEqnDesc(2)
                fg.Cols.Fixed = 1
                Row = 0
                ' The downstream reach and branch type columns are shown but not edited here.
                ' SaveBranch derives the type from the downstream link.
                fg.SetReadOnlyColumn(2)
                fg.SetReadOnlyColumn(3)
                fg.SetRow(Row, "Branch|No.", "Branch|Name", "DS Reach|(and Branch)", "Branch|Type", "Depths|Computed?", "Reaeration|Formula", "Dobbins-O'Connor|Coefficient", "Velocity|Formula")

                'Size the columns
                With fg
                    .Cols.Fixed = 1
                    ' Column widths are the measured width of a representative sample string in
                    ' the grid's normal font, plus a 10% margin. A Graphics object is needed for
                    ' the measurement and is disposed right after.
                    Dim gr As Graphics = CreateGraphics()
                    For I = 0 To 7
                        .Cols(I).WidthDisplay = gr.MeasureString(CStr(Choose(I + 1, "BranchXX", "12345678901234567890123456789012345", "12345678901234567890123456789012345", "Main Stem", "Computed?", "Tsivoglou/Wallace", "Dobbins-O'Connor", "Georgia Soil Equation")), .Styles.Normal.Font).Width * 1.1
                    Next
                    gr.Dispose()
                End With

                For Branch = 1 To .NumBranches
                    If LoadBranchNum = 0 OrElse LoadBranchNum = Branch Then
                        With .Branch(Branch)

                            ' The downstream text is either the end-of-model marker or "Reach N
                            ' (name)", where the name belongs to the branch that CalcBN finds for
                            ' that reach. SaveBranch treats any text starting with "(" as end of
                            ' model.
                            If .DSReach = clsProject.EOM Then
                                DSBranch = "(End of Model)"
                            Else
                                DSBranch = String.Format("Reach {0} ({1})", .DSReach, ThisProject.ProjectData.Branch(ThisProject.CalcBN(.DSReach)).Name)
                            End If

                            fg.SetRow(Row,
                                      Branch,
                                      .Name,
                                      DSBranch,
                                      clsProject.BranchDesc(.Type),
                                      IIf(.DepthFlag = True, "Yes", "No"),
                                      clsProject.ReaerationEqnDesc(.ReaerationEqn),
                                      .DobbinsCoef,
                                      clsProject.VelocityEqnDesc(.VelocityEqn))
                        End With
                    End If
                Next

                'Load Combo List for fgReaches
                ReachTypeList = ""
                fg = fgReaches
                ' Sized from the reach count of the selected branch. For index 0 that is every
                ' reach in the model.
                fg.Rows.Count = .Branch(LoadBranchNum).NumReaches + 1
                Row = 0
                ' The all-branches view adds a Branch column, so the read-only range grows from
                ' columns 2 to 4 to columns 2 to 5. In both layouts only the reach name stays
                ' editable.
                If LoadBranchNum = 0 Then
                    fg.Cols.Count = 6
                    For I = 2 To 5
                        fg.SetReadOnlyColumn(I)
                    Next
                    fgReaches.SetRow(Row, "Reach|No.", "Reach|Name", "Reach|Type", "Branch", "River|Mile", "Elevation|ft msl")
                Else
                    fg.Cols.Count = 5
                    For I = 2 To 4
                        fg.SetReadOnlyColumn(I)
                    Next
                    fgReaches.SetRow(Row, "Reach|No.", "Reach|Name", "Reach|Type", "River|Mile", "Elevation|ft msl")
                End If
                ' Builds the six reach-type descriptions in a fixed order, joined by "|", for the
                ' type column's dropdown.
                For I = 1 To 6
                    ReachTypeList &= IIf(ReachTypeList = "", "", "|") & clsProject.ReachDesc(Choose(I, clsProject.enumReachType.rtStream, clsProject.enumReachType.rtTributary, clsProject.enumReachType.rtDischarge, clsProject.enumReachType.rtIntake, clsProject.enumReachType.rtDam, clsProject.enumReachType.rtBranch))
                Next
                fgReaches.Cols(2).ComboList = ReachTypeList
                fgReaches.Cols.Fixed = 1

                'Load fgReaches
                ThisProject.CalcElevRm()
                ' River miles and elevations shown here come from the CalcElevRm refresh just
                ' above, so they reflect the current reach layout rather than stored values.
                With .Branch(LoadBranchNum)
                    For Reach = .USReach To .USReach + .NumReaches - 1
                        With ThisProject.ProjectData.Reach(Reach)
                            If LoadBranchNum = 0 Then
                                fgReaches.SetRow(Row,
                                             Reach,
                                             .Name,
                                             clsProject.ReachDesc(.Type),
                                             ThisProject.CalcBN(Reach) & ". " & ThisProject.ProjectData.Branch(ThisProject.CalcBN(Reach)).Name,
                                             Format(.RMile, "0.00"),
                                             Format(.Elev, "0.0"))
                            Else
                                fgReaches.SetRow(Row,
                                             Reach,
                                             .Name,
                                             clsProject.ReachDesc(.Type),
                                             Format(.RMile, "0.00"),
                                             Format(.Elev, "0.0"))
                            End If
                        End With
                    Next
                End With

                'Load fgHeadwaters
                fgHeadwaters.Rows.Count = IIf(LoadBranchNum = 0, .NumBranches, 1) + 1
                If cboHeadwaterCat.SelectedIndex = -1 Then cboHeadwaterCat.SelectedIndex = 0
                LoadTrib_HWCat(False)

                'Load fgStreams
                fgStreams.Rows.Count = .Branch(LoadBranchNum).NumReachType(clsProject.enumReachType.rtStream) + 1
                ' With no category chosen, the first category is selected before the helper fills
                ' the grid. The same defaulting is applied to the tributary and calibration
                ' combos.
                If cboStreamCat.SelectedIndex = -1 Then cboStreamCat.SelectedIndex = 0
                LoadStreamCat()

                'Load fgTribs
                fgTribs.Rows.Count = .Branch(LoadBranchNum).NumReachType(clsProject.enumReachType.rtTributary) + 1
                If cboTribCat.SelectedIndex = -1 Then cboTribCat.SelectedIndex = 0
                LoadTrib_HWCat(True)

                'Load fgIntakes
                fgIntakes.Rows.Count = .Branch(LoadBranchNum).NumReachType(clsProject.enumReachType.rtIntake) + 1

                ' Intake rows are listed in reach-number order, and SaveBranch reads them back in
                ' that same order.
                Row = 0
                fgIntakes.SetRow(Row, "Reach|No.", "Reach|Name", "Flow|mgd")
                With .Branch(LoadBranchNum)
                    For Reach = .USReach To .USReach + .NumReaches - 1
                        With ThisProject.ProjectData.Reach(Reach)
                            If .Type = clsProject.enumReachType.rtIntake Then
                                fgIntakes.SetRow(Row,
                                                 Reach,
                                                 .Name,
                                                 .Flow.Flow)
                            End If
                        End With
                    Next
                End With

                'Load fgDischarges
                fgDischarges.Rows.Count = .Branch(LoadBranchNum).NumReachType(clsProject.enumReachType.rtDischarge) + 1

                ' Column order is Reach, Name, Flow, CBODu, CBODu2, NBODu, DO, TNH3, then the user
                ' substance named and unit-labelled from project data. The indices hidden below
                ' depend on this order.
                Row = 0
                fgDischarges.SetRow(Row, "Reach|No.", "Reach|Name", "Flow|mgd", "CBODu|mg/L", "CBODu2|mg/L", "NBODu|mg/L", "DO (+/-)|mg/L", "TNH3|mg/L", ThisProject.ProjectData.Substance.Name & "|" & ThisProject.ProjectData.Substance.Units)

                ' Optional constituents get their columns hidden when their feature flag is off:
                ' CBOD2 is column 4, TNH3 is column 7 and the substance is column 8. SaveBranch
                ' zeroes the matching values.
                If Not .CBOD2Flag Then fgDischarges.Cols(4).Visible = False
                If Not .ToxicFlag Then fgDischarges.Cols(7).Visible = False
                If Not .Substance.Flag Then fgDischarges.Cols(8).Visible = False

                With .Branch(LoadBranchNum)
                    For Reach = .USReach To .USReach + .NumReaches - 1
                        With ThisProject.ProjectData.Reach(Reach)
                            If .Type = clsProject.enumReachType.rtDischarge Then
                                fgDischarges.SetRow(Row,
                                                    Reach,
                                                    .Name,
                                                    .Flow.Flow,
                                                    .CBOD,
                                                    .CBOD2,
                                                    .NBOD,
                                                    .DOx.DOx,
                                                    .NH3,
                                                    .Substance)
                            End If
                        End With
                    Next
                End With

                'Load fgDams
                fgDams.Rows.Count = .Branch(LoadBranchNum).NumReachType(clsProject.enumReachType.rtDam) + 1
                ' Six columns: reach, name, spillway type, height, user coefficient, and the
                ' coefficient actually used.
                fgDams.Cols.Count = 6

                Row = 0
                DSBranch = ""
                ' Spillway types 1 to 5 become the dropdown in the Spillway Type column. DSBranch
                ' is reused here only as a string buffer.
                For Reach = 1 To 5
                    DSBranch &= IIf(Reach = 1, "", "|") & clsProject.DamDesc(Reach)
                Next
                fgDams.Cols(2).ComboList = DSBranch
                fgDams.SetReadOnlyColumn(5)
                fgDams.SetRow(Row, "Reach|No.", "Reach|Name", "Spillway|Type", "Dam Height|ft", "User Defined|Coefficient", "Coefficient|Used")

                ' A dam is shown when its reach number falls inside the branch's contiguous reach
                ' range. For Branch(0) that range is every reach, so every dam appears.
                For DamNum = 1 To .NumDams
                    With .Dam(DamNum)
                        If (.ReachNum >= ThisProject.ProjectData.Branch(LoadBranchNum).USReach And .ReachNum <= ThisProject.ProjectData.Branch(LoadBranchNum).USReach + ThisProject.ProjectData.Branch(LoadBranchNum).NumReaches - 1) Then
                            ' The "used" coefficient is fixed by type: types 1 and 3 give 0.8,
                            ' type 2 gives 1.05, type 4 gives 0.05, and type 5 takes the
                            ' user-entered value. For example, a type 2 dam shows 1.05 whatever
                            ' its user coefficient is.
                            fgDams.SetRow(Row,
                                      .ReachNum,
                                      ThisProject.ProjectData.Reach(.ReachNum).Name,
                                      clsProject.DamDesc(.Type),
                                      .Height,
                                      .Coefficient,
                                      Choose(.Type, 0.8, 1.05, 0.8, 0.05, .Coefficient))
                        End If
                    End With
                Next

                'Load fgCalibration
                fgCalibration.Rows.Count = .Branch(LoadBranchNum).NumReaches + IIf(LoadBranchNum = 0, .NumBranches, 1) + 1
                ' Calibration rows count every reach plus one end-of-branch row per branch plus
                ' the header. For example, 20 reaches in 3 branches gives 24 rows.
                If cboCalCat.SelectedIndex = -1 Then cboCalCat.SelectedIndex = 0
                LoadCalCat()

                'Load fgStandards
                lblDOStandardsMethod.Text = "DO Standards Method: " & clsProject.DOStdDesc(.DOStd.Type) & IIf(.DOStd.Type = clsProject.enumDOStd.doByReach, " (all entries are 'head-of-reach')", "")
                ' Same row count as calibration. Clearing the columns to 0 drops any layout left
                ' from a previous method before the header is rebuilt.
                fgStandards.Rows.Count = .Branch(LoadBranchNum).NumReaches + IIf(LoadBranchNum = 0, .NumBranches, 1) + 1
                fgStandards.Cols.Count = 0
                Row = 0

                txtNotes.Text = ThisProject.ProjectData.DOStd.Notes

                'Load fgStandards
                If .DOStd.Type = clsProject.enumDOStd.doNatural Then
                    ' Natural-DO mode shows the entered natural DO next to the derived allowable
                    ' DO, which is MinDO × NaturalMult rounded to 2 places. The derived column is
                    ' read-only, and importing is offered only in this mode.
                    btnImportStd.Visible = True
                    fgStandards.SetRow(Row, "Reach|No.", "Reach|Name", "Natural DO|mg/L", "Allowable DO|mg/L")
                    fgStandards.SetReadOnlyColumn(3)
                Else
                    btnImportStd.Visible = False
                    fgStandards.SetRow(Row, "Reach|No.", "Reach|Name", "Allowable DO|mg/L")
                    ' Outside natural mode the allowable DO can be edited only under the by-reach
                    ' method.
                    If .DOStd.Type <> clsProject.enumDOStd.doByReach Then fgStandards.SetReadOnlyColumn(2)
                End If

                ' Unlike the other grids, reaches here are visited by following DSReach links from
                ' the branch's upstream reach, for NumReaches steps. SaveBranch walks the same
                ' chain so that the rows line up.
                For Branch = 1 To .NumBranches
                    If Branch = LoadBranchNum Or LoadBranchNum = 0 Then
                        With .Branch(Branch)
                            ' After the walk, Reach holds the last reach's downstream link. That
                            ' link is either EOM or a reach in another branch.
                            Reach = .USReach 'Load upstream reach
                            For ReachCtr = 1 To .NumReaches
                                With ThisProject.ProjectData.Reach(Reach)
                                    If ThisProject.ProjectData.DOStd.Type = clsProject.enumDOStd.doNatural Then
                                        fgStandards.SetRow(Row, Reach, .Name, .DoStd.MinDO, Math.Round(.DoStd.MinDO * ThisProject.ProjectData.DOStd.NaturalMult, 2))
                                    Else
                                        fgStandards.SetRow(Row, Reach, .Name, .DoStd.MinDO)
                                    End If
                                    ' Move to the next reach downstream.
                                    Reach = .DSReach
                                End With
                            Next
                        End With

                        'Do DS Standard
                        With .Branch(Branch)
                            ' One extra row per branch for the standard at its downstream end. It
                            ' is labelled EOM when the branch leaves the model and EOB otherwise,
                            ' and its value is the branch's own DoStd.
                            If ThisProject.ProjectData.DOStd.Type = clsProject.enumDOStd.doNatural Then
                                fgStandards.SetRow(Row, IIf(Reach = clsProject.EOM, "EOM", "EOB"), "End of " & IIf(Reach = clsProject.EOM, "Model", "Branch"), .DoStd.MinDO, Math.Round(.DoStd.MinDO * ThisProject.ProjectData.DOStd.NaturalMult, 2))
                            Else
                                fgStandards.SetRow(Row, IIf(Reach = clsProject.EOM, "EOM", "EOB"), "End of " & IIf(Reach = clsProject.EOM, "Model", "Branch"), .DoStd.MinDO)
                            End If
                        End With

                    End If
                Next
            End With

        Catch ex As Exception
            ' Any error while loading is reported through ErrorMsg and not rethrown.
            ErrorMsg("", ex)
        End Try

    End Sub

#End Region

#Region "Saving"

    ''' <summary>
    ''' LastSelectedIndex is the branch index whose data the grids currently hold, which is not
    ''' necessarily the combo's current selection. Rows are read starting at 1, just below the
    ''' header, in the order LoadBranch wrote them.
    ''' </summary>
    Private Sub SaveBranch(LastSelectedIndex As Integer)

        'Purpose: Save data on the form to the model

        Try
            ' Nothing is saved when the selection has not changed, when there was no previous
            ' selection, when the old index is past the branch count, or when fgGeneral was never
            ' set up (0 columns).
            If cboBranch.SelectedIndex = LastSelectedIndex OrElse LastSelectedIndex = -1 OrElse LastSelectedIndex > ThisProject.ProjectData.NumBranches OrElse fgGeneral.Cols.Count = 0 Then Exit Sub

            Dim Row, Col, Reach, AtReachPos As Integer
            Dim DSBranch As String

            Dim SaveBranchNum As Integer = LastSelectedIndex

            'Save Branch
            With ThisProject.ProjectData
                Row = 1
                For Branch = 1 To .NumBranches
                    If SaveBranchNum = 0 Or SaveBranchNum = Branch Then
                        With .Branch(Branch)
                            Col = 1
                            .Name = fgGeneral.GetCell(Row, Col)
                            DSBranch = fgGeneral.GetCell(Row, Col)
                            Col += 1
                            .DepthFlag = (fgGeneral.GetCell(Row, Col) = "Yes")
                            ' The chosen description is turned back into an equation number using
                            ' the same arrays that built the dropdown.
                            .ReaerationEqn = fgGeneral.GetCell(Row, Col, clsProject.ReaerationEqnDesc)
                            .DobbinsCoef = Math.Round(fgGeneral.GetCell(Row, Col), 2)
                            .VelocityEqn = fgGeneral.GetCell(Row, Col, clsProject.VelocityEqnDesc)
                            ' End-of-model text starts with "(". Otherwise the reach number is
                            ' taken with Val from the text after the 7-character "@ Reach" marker.
                            If DSBranch Like "(*" Then
                                .DSReach = clsProject.EOM
                            Else
                                AtReachPos = DSBranch.IndexOf("@ Reach") 'Trib/Forested branch
                                .DSReach = Val(DSBranch.Substring(AtReachPos + 7))
                            End If
                            ' A branch that drains into another branch gets a type one greater
                            ' than that branch's type. For example, draining into a type 1 branch
                            ' makes this one type 2. End-of-model branches keep their current
                            ' type.
                            If .DSReach <> clsProject.EOM Then .Type = ThisProject.ProjectData.Branch(ThisProject.CalcBN(.DSReach)).Type + 1
                            Row += 1
                        End With
                    End If
                Next
            End With

            'Save Reaches
            Row = 1
            With ThisProject.ProjectData
                For Branch = 1 To .NumBranches
                    If SaveBranchNum = 0 Or SaveBranchNum = Branch Then
                        With .Branch(Branch)
                            For Reach = .USReach To .USReach + .NumReaches - 1
                                Col = 1
                                ' Only reach names are written back. The other reach columns are
                                ' read-only in LoadBranch.
                                ThisProject.ProjectData.Reach(Reach).Name = fgReaches.GetCell(Row, Col, , True)
                            Next
                        End With
                    End If
                Next
            End With

            ' Headwaters, streams and tributaries are saved by helpers that take the old branch
            ' index and the category each grid is showing.
            SaveTrib_HWCat(False, LastSelectedIndex, cboHeadwaterCat.SelectedIndex)
            SaveStreamCat(LastSelectedIndex, cboStreamCat.SelectedIndex)
            SaveTrib_HWCat(True, LastSelectedIndex, cboTribCat.SelectedIndex)

            'Save Intakes
            Row = 1
            ' Intakes are matched to rows by visiting the branch's reaches in number order and
            ' advancing Row only on intake reaches, the same order LoadBranch used.
            With ThisProject.ProjectData.Branch(SaveBranchNum)
                For Reach = .USReach To .USReach + .NumReaches - 1
                    With ThisProject.ProjectData.Reach(Reach)
                        If .Type = clsProject.enumReachType.rtIntake Then
                            Col = 2
                            .Flow.Flow = fgIntakes.GetCell(Row, Col)
                            Row += 1
                        End If
                    End With
                Next
            End With

            'Save Discharges
            Row = 1
            With ThisProject.ProjectData.Branch(SaveBranchNum)
                For Reach = .USReach To .USReach + .NumReaches - 1
                    With ThisProject.ProjectData.Reach(Reach)
                        If .Type = clsProject.enumReachType.rtDischarge Then
                            Col = 2
                            .Flow.Flow = fgDischarges.GetCell(Row, Col)
                            .CBOD = fgDischarges.GetCell(Row, Col)
                            .CBOD2 = fgDischarges.GetCell(Row, Col)
                            .NBOD = fgDischarges.GetCell(Row, Col)
                            .DOx.DOx = fgDischarges.GetCell(Row, Col)
                            .NH3 = fgDischarges.GetCell(Row, Col)
                            .Substance = fgDischarges.GetCell(Row, Col)

                            ' Constituents switched off for the project are forced to 0 whatever
                            ' the grid held, which matches the columns LoadBranch hides.
                            If Not ThisProject.ProjectData.CBOD2Flag Then
                                .CBOD2 = 0 'mg/L
                            End If

                            If Not ThisProject.ProjectData.ToxicFlag Then
                                .NH3 = 0
                            End If

                            If Not ThisProject.ProjectData.Substance.Flag Then
                                .Substance =
                                0
                            End If
                            Row += 1
                        End If
                    End With
                Next
            End With

            'Save DAMS
            Row = 1
            With ThisProject.ProjectData
                For DamNum = 1 To .NumDams
                    With .Dam(DamNum)
                        ' The same reach-range test LoadBranch used picks the dams for this
                        ' branch.
                        If (.ReachNum >= ThisProject.ProjectData.Branch(SaveBranchNum).USReach And .ReachNum <= ThisProject.ProjectData.Branch(SaveBranchNum).USReach + ThisProject.ProjectData.Branch(SaveBranchNum).NumReaches - 1) Then
                            Col = 2
                            .Type = fgDams.GetCell(Row, Col, clsProject.DamDesc)
                            .Height = fgDams.GetCell(Row, Col)
                            .Coefficient = fgDams.GetCell(Row, Col, , True)
                        End If
                    End With
                Next
            End With

            'Save Calibration Data
            SaveCalCat(LastSelectedIndex, cboCalCat.SelectedIndex)

            'Save DO Standards
            With ThisProject.ProjectData
                ' Notes are stored once for the whole model, regardless of which branch is shown.
                .DOStd.Notes = txtNotes.Text()
                Row = 1
                For Branch = 1 To .NumBranches
                    If Branch = SaveBranchNum Or SaveBranchNum = 0 Then
                        With .Branch(Branch)
                            Reach = .USReach 'Load upstream reach
                            For ReachCtr = 1 To .NumReaches
                                With ThisProject.ProjectData.Reach(Reach)
                                    Col = 2
                                    ' Column 2 holds the natural DO in natural mode and the
                                    ' allowable DO otherwise. The derived natural-mode column is
                                    ' not stored.
                                    .DoStd.MinDO = fgStandards.GetCell(Row, Col, , True)
                                    Reach = .DSReach
                                End With
                            Next
                        End With

                        'Do DS Standard
                        With ThisProject.ProjectData.Branch(Branch)
                            Col = 2
                            ' The trailing row of each branch goes into the branch's own
                            ' end-of-branch standard.
                            .DoStd.MinDO = fgStandards.GetCell(Row, Col, , True)
                        End With
                    End If
                Next
            End With

            'Save Number of Reaches
            ThisProject.ProjectData.Branch(SaveBranchNum).NumReaches = fgReaches.Rows.Count - 1

            Row = 1 'Reset Row

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

#End Region
End Class
