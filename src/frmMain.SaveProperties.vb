' Writes the values shown in the reach property grid back into the in-memory project model for the
' selector entry that was showing before, then rebuilds the branch list and redraws the network.
' The text of that entry picks one of three save paths: project-wide settings for a "General"
' entry, one branch record for a "Branch n" entry, or one reach record for a "Reach n" entry,
' where n is read from the text itself. Each path calls fgReachProp.GetPropRow once per row,
' passing a row label, the model field and, for option rows, a description list. The save uses
' LastSelectedIndex, but the redraw highlights the selector's current text, so the two can differ
' during a selection change. Errors are reported through ErrorMsg and are not raised to the
' caller.
Option Explicit On

Imports System.IO
Imports System.ComponentModel
Imports C1.Win.FlexGrid

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The item text at LastSelectedIndex, not the current selection, decides what is saved and to
    ''' which branch or reach, so a caller handling a selection change passes the index being left.
    ''' </summary>
    Private Sub SaveProperties(ByVal LastSelectedIndex As Integer)
        ' This routine updates the model with the values in the property grid
        Try
            ' If the grid's open edit cannot be finished, the jump skips every write and the
            ' redraw, leaving the model with its prior values.
            If Not fgReachProp.FinishEditing(False) Then GoTo ExitSub
            'Save the data from the current selected item
            If cboReachProp.Items(LastSelectedIndex) Like "General*" Then
                ' This path covers project-level data only: names, descriptions, model switches,
                ' the DO standard, the downstream river mile and elevation, the substance
                ' definition, and the Theta and ScaleFactor groups.
                With ThisProject.ProjectData
                    ' The fourth argument is True only for free-text fields (names, descriptions,
                    ' comments, substance name and units) and False for numbers, flags and option
                    ' lists, a split kept in every path of this method.
                    fgReachProp.GetPropRow("Project Name", .Name, Nothing, True, "")
                    ' The four description lines map to indexes 0 through 3 in label order, so
                    ' "Description 1" is written to Description(0).
                    fgReachProp.GetPropRow("Description 1", .Description(0), Nothing, True, "")
                    fgReachProp.GetPropRow("Description 2", .Description(1), Nothing, True, "")
                    fgReachProp.GetPropRow("Description 3", .Description(2), Nothing, True, "")
                    fgReachProp.GetPropRow("Description 4", .Description(3), Nothing, True, "")
                    fgReachProp.GetPropRow("Comments", .Comments, Nothing, True, "")
                    ' The Include and Inhibit switches are stored as they are read; they do not
                    ' gate any later row here, so every Theta and ScaleFactor row below is saved
                    ' whatever the flags say.
                    fgReachProp.GetPropRow("Include CBOD2?", .CBOD2Flag, Nothing, False, "")
                    fgReachProp.GetPropRow("Include Sediment Oxygen Demand?", .SODFlag, Nothing, False, "")
                    fgReachProp.GetPropRow("Include Net Photosynthesis/Respiration?", .NetPRFlag, Nothing, False, "")
                    fgReachProp.GetPropRow("Include Ammonia?", .ToxicFlag, Nothing, False, "")
                    fgReachProp.GetPropRow("Inhibit Nitrification at Low DO?", .NH3InhibitFlag, Nothing, False, "")
                    ' The third argument is a description list only on option rows such as this
                    ' one and is Nothing on plain value rows.
                    fgReachProp.GetPropRow("DO Saturation Equation", .DOSatEqn, clsProject.DOSatEqnDesc, False, "")
                    fgReachProp.GetPropRow("Use Elevation Correction?", .DOElevFlag, Nothing, False, "")
                    ' The DO standard type and its minimum DO are two separate rows, and both are
                    ' always saved, whichever type is chosen.
                    fgReachProp.GetPropRow("DO Standard", .DOStd.Type, clsProject.DOStdDesc, False, "")
                    fgReachProp.GetPropRow("Minimum DO, mg/L", .DOStd.MinDO, Nothing, False, "")
                    fgReachProp.GetPropRow("Delta X, mi", .DeltaX, Nothing, False, "")
                    ' The substance name and units read on the next two rows are the ones later
                    ' used to build the substance row labels in the branch and reach paths.
                    fgReachProp.GetPropRow("Included?", .Substance.Flag, Nothing, False, "")
                    fgReachProp.GetPropRow("Name", .Substance.Name, Nothing, True, "")
                    fgReachProp.GetPropRow("Units", .Substance.Units, Nothing, True, "")
                    fgReachProp.GetPropRow("River Mile, mi", .DSRMile, Nothing, False, "")
                    fgReachProp.GetPropRow("Elevation, ft msl", .DSElev, Nothing, False, "")
                    fgReachProp.GetPropRow("Georgia Soil Province", .SoilType, clsProject.SoilDesc, False, "")
                    ' clsProject.TypeDesc is the shared description list for option rows across
                    ' all three paths, while equation, soil, DO standard and dam rows each have
                    ' their own list.
                    fgReachProp.GetPropRow("Velocity Coeff Option", .VelocityCoefType, clsProject.TypeDesc, False, "")
                    fgReachProp.GetPropRow("Velocity Coeff Exponent", .VelocityExponent, Nothing, False, "")
                    ' Theta and ScaleFactor are separate sub-records of ProjectData, so field
                    ' names such as K1d, Kcbod2, K3d and Knh3 recur in both without clashing.
                    With .Theta
                        fgReachProp.GetPropRow("CBODu Rate Theta", .K1d, Nothing, False, "")
                        fgReachProp.GetPropRow("CBODu2 Rate Theta", .Kcbod2, Nothing, False, "")
                        fgReachProp.GetPropRow("NBODu Rate Theta", .K3d, Nothing, False, "")
                        fgReachProp.GetPropRow("Reaeration Rate Theta", .K2, Nothing, False, "")
                        fgReachProp.GetPropRow("SOD Rate Theta", .Ksod, Nothing, False, "")
                        fgReachProp.GetPropRow("Net P/R Rate Theta", .Kpr, Nothing, False, "")
                        fgReachProp.GetPropRow("TNH3 Rate Theta", .Knh3, Nothing, False, "")
                        fgReachProp.GetPropRow("Arbitrary Substance Rate Theta", .Ksubstance, Nothing, False, "")
                    End With
                    ' ScaleFactor uses the same nesting as the reach record (.Flow.Flow,
                    ' .Velocity.Velocity, .K2.K2, .DOx.DOx), with one factor per reach quantity.
                    With .ScaleFactor
                        fgReachProp.GetPropRow("Lateral Inflow Drainage Area", .Area, Nothing, False, "")
                        fgReachProp.GetPropRow("Stream Elevation Delta", .DeltaElev, Nothing, False, "")
                        fgReachProp.GetPropRow("Stream Water Depth", .Depth, Nothing, False, "")
                        ' Two similar labels feed different fields: "Stream Elevation Delta" goes
                        ' to DeltaElev and "Stream Delta Elevation" goes to Slope, so the exact
                        ' wording decides which field a row updates.
                        fgReachProp.GetPropRow("Stream Delta Elevation", .Slope, Nothing, False, "")
                        fgReachProp.GetPropRow("Lateral Inflow", .Flow.Flow, Nothing, False, "")
                        fgReachProp.GetPropRow("Lateral Stream Yield", .Flow.Factor, Nothing, False, "")
                        fgReachProp.GetPropRow("Stream Velocity", .Velocity.Velocity, Nothing, False, "")
                        fgReachProp.GetPropRow("Stream Velocity Coefficient", .Velocity.Coefficient, Nothing, False, "")
                        fgReachProp.GetPropRow("Stream Velocity Exponent", .Velocity.Exponent, Nothing, False, "")
                        fgReachProp.GetPropRow("CBODu Rate Factor", .K1d, Nothing, False, "")
                        fgReachProp.GetPropRow("CBODu2 Rate Factor", .Kcbod2, Nothing, False, "")
                        fgReachProp.GetPropRow("NBODu Rate Factor", .K3d, Nothing, False, "")
                        fgReachProp.GetPropRow("Net P/R Rate Factor", .KpR, Nothing, False, "")
                        fgReachProp.GetPropRow("SOD Rate Factor", .KSOD, Nothing, False, "")
                        fgReachProp.GetPropRow("Bottom Fraction", .BotFrac, Nothing, False, "")
                        fgReachProp.GetPropRow("TNH3 Rate Factor", .Knh3, Nothing, False, "")
                        fgReachProp.GetPropRow("Reaeration Rate Factor", .K2.K2, Nothing, False, "")
                        fgReachProp.GetPropRow("Tsivoglou Esc Coefficient", .K2.EscCoefficient, Nothing, False, "")
                        fgReachProp.GetPropRow("Water Temp, +/- °C", .Temp, Nothing, False, "")
                        fgReachProp.GetPropRow("Lateral Inflow CBODu", .CBOD, Nothing, False, "")
                        fgReachProp.GetPropRow("Lateral Inflow CBODu2", .CBOD2, Nothing, False, "")
                        fgReachProp.GetPropRow("Lateral Inflow NBODu", .NBOD, Nothing, False, "")
                        fgReachProp.GetPropRow("Lateral Inflow DO", .DOx.DOx, Nothing, False, "")
                        fgReachProp.GetPropRow("Lateral Inflow Percent Saturation", .DOx.PctSat, Nothing, False, "")
                        fgReachProp.GetPropRow("Lateral Inflow pH", .pH, Nothing, False, "")
                        fgReachProp.GetPropRow("Lateral Inflow TNH3", .NH3, Nothing, False, "")
                        fgReachProp.GetPropRow("Lateral Inflow Arbitrary Substance", .Substance, Nothing, False, "")
                    End With
                End With
                ' The Description and Settings tabs show this data too; SaveForm copies them back.
                LoadGeneralInfo()
                ' The version box shows the name too.
                cboVersion.Items(cboVersion.SelectedIndex) = ThisProject.ProjectData.Name
            ElseIf cboReachProp.Items(LastSelectedIndex) Like "Branch*" Then
                ' B is the branch number parsed from the entry text and used directly as the
                ' Branch index.
                Dim B As Integer
                ' "Branch" is six characters, so "Branch 3" leaves " 3" and Val gives 3. Val skips
                ' leading blanks and stops at the first non-numeric character, so "Branch 3
                ' (Main)" also gives 3, and text with no number gives 0.
                B = Val(cboReachProp.Items(LastSelectedIndex).Substring(6))
                With ThisProject.ProjectData.Branch(B)
                    fgReachProp.GetPropRow("Branch Name", .Name, Nothing, True, "")
                    fgReachProp.GetPropRow("Depths Computed?", .DepthFlag, Nothing, False, "")
                    fgReachProp.GetPropRow("Reaeration Formula", .ReaerationEqn, clsProject.ReaerationEqnDesc, False, "")
                    fgReachProp.GetPropRow("Dobbins-O'Connor Coefficient", .DobbinsCoef, Nothing, False, "")
                    fgReachProp.GetPropRow("Velocity Formula", .VelocityEqn, clsProject.VelocityEqnDesc, False, "")
                    ' Headwater holds the values at the branch's upstream start: flow, drainage
                    ' area, temperature, DO and constituent loads.
                    With .Headwater
                        ' Option rows and the value rows for each alternative are all saved
                        ' whatever option is picked, so switching the option keeps the other
                        ' values stored.
                        fgReachProp.GetPropRow("Streamflow Option", .Flow.Type, clsProject.TypeDesc, False, "")
                        fgReachProp.GetPropRow("Fixed Flow, cfs", .Flow.Flow, Nothing, False, "")
                        fgReachProp.GetPropRow("HW Dr. Area, sq mi", .Area, Nothing, False, "")
                        fgReachProp.GetPropRow("Stream Yield, cfs/sq mi", .Flow.Factor, Nothing, False, "")
                        fgReachProp.GetPropRow("Water Temperature, °C", .Temp, Nothing, False, "")
                        fgReachProp.GetPropRow("DO Option", .DOx.Type, clsProject.TypeDesc, False, "")
                        fgReachProp.GetPropRow("Fixed DO, mg/L", .DOx.DOx, Nothing, False, "")
                        fgReachProp.GetPropRow("Percent Saturation", .DOx.PctSat, Nothing, False, "")
                        fgReachProp.GetPropRow("CBODu, mg/L", .CBOD, Nothing, False, "")
                        fgReachProp.GetPropRow("CBODu2, mg/L", .CBOD2, Nothing, False, "")
                        fgReachProp.GetPropRow("NBODu, mg/L", .NBOD, Nothing, False, "")
                        fgReachProp.GetPropRow("Total Ammonia, mg/L", .NH3, Nothing, False, "")
                        ' The label is built from the project's substance at call time: with name
                        ' "Zinc" and units "ug/L" it reads "Zinc, ug/L".
                        fgReachProp.GetPropRow(ThisProject.ProjectData.Substance.Name & ", " & ThisProject.ProjectData.Substance.Units, .Substance, Nothing, False, "")
                    End With
                End With
            ElseIf cboReachProp.Items(LastSelectedIndex) Like "Reach*" Then
                ' R is the reach number from the entry text. It indexes Reach and is also the key
                ' matched against each dam's ReachNum below.
                Dim R As Integer
                ' "Reach" is five characters, so "Reach 12" leaves " 12" and Val gives 12.
                R = Val(cboReachProp.Items(LastSelectedIndex).Substring(5))
                With ThisProject.ProjectData.Reach(R)
                    fgReachProp.GetPropRow("Reach Name", .Name, Nothing, True, "")
                    ' The rows read depend on the reach's stored Type, not on the entry text. A
                    ' type other than the five handled here saves only the reach name.
                    If .Type = clsProject.enumReachType.rtStream Then
                        fgReachProp.GetPropRow("Lateral Drainage Area, sq mi", .Area, Nothing, False, "")
                        fgReachProp.GetPropRow("Reach Length, mi", .Length, Nothing, False, "")
                        fgReachProp.GetPropRow("Delta Elevation, ft", .DeltaElev, Nothing, False, "")
                        ' Depth, velocity, lateral inflow and DO each have an option row followed
                        ' by the parameters for every alternative, and all of them are written.
                        fgReachProp.GetPropRow("Depth Option", .Depth.Type, clsProject.TypeDesc, False, "")
                        fgReachProp.GetPropRow("Fixed Depth, ft", .Depth.Depth, Nothing, False, "")
                        fgReachProp.GetPropRow("Depth Coefficient", .Depth.Coefficient, Nothing, False, "")
                        fgReachProp.GetPropRow("Depth Exponent", .Depth.Exponent, Nothing, False, "")
                        fgReachProp.GetPropRow("Velocity Option", .Velocity.Type, clsProject.TypeDesc, False, "")
                        fgReachProp.GetPropRow("Fixed Velocity, fps", .Velocity.Velocity, Nothing, False, "")
                        fgReachProp.GetPropRow("Velocity Coefficient", .Velocity.Coefficient, Nothing, False, "")
                        fgReachProp.GetPropRow("Velocity Exponent", .Velocity.Exponent, Nothing, False, "")
                        fgReachProp.GetPropRow("Lateral Inflow Option", .Flow.Type, clsProject.TypeDesc, False, "")
                        fgReachProp.GetPropRow("Fixed Flow, cfs, +/-", .Flow.Flow, Nothing, False, "")
                        fgReachProp.GetPropRow("Lateral Drainage Area, sq mi", .Area, Nothing, False, "")
                        fgReachProp.GetPropRow("Stream Yield, cfs/sq mi", .Flow.Factor, Nothing, False, "")
                        fgReachProp.GetPropRow("Water Temp, °C", .Temp, Nothing, False, "")
                        fgReachProp.GetPropRow("DO Option", .DOx.Type, clsProject.TypeDesc, False, "")
                        fgReachProp.GetPropRow("Fixed DO, mg/L", .DOx.DOx, Nothing, False, "")
                        fgReachProp.GetPropRow("Percent Saturation", .DOx.PctSat, Nothing, False, "")
                        fgReachProp.GetPropRow("CBODu, mg/L", .CBOD, Nothing, False, "")
                        fgReachProp.GetPropRow("CBODu2, mg/L", .CBOD2, Nothing, False, "")
                        fgReachProp.GetPropRow("NBODu, mg/L", .NBOD, Nothing, False, "")
                        fgReachProp.GetPropRow("TNH3, mg/L", .NH3, Nothing, False, "")
                        fgReachProp.GetPropRow(ThisProject.ProjectData.Substance.Name & ", " & ThisProject.ProjectData.Substance.Units, .Substance, Nothing, False, "")
                        fgReachProp.GetPropRow("pH", .pH, Nothing, False, "")
                        fgReachProp.GetPropRow("CBODu, 1/day", .K1d, Nothing, False, "")
                        ' K1r has no row of its own and is set equal to the CBODu rate just read,
                        ' so a grid value of 0.25 1/day stores 0.25 in both K1d and K1r on every
                        ' stream-reach save.
                        .K1r = .K1d
                        fgReachProp.GetPropRow("CBODu2, 1/day", .KCBOD2, Nothing, False, "")
                        fgReachProp.GetPropRow("NBODu, 1/day", .K3d, Nothing, False, "")
                        fgReachProp.GetPropRow("TNH3, 1/day", .KNH3, Nothing, False, "")
                        ' Rate rows use ", 1/day" in place of the units, so with substance "Zinc"
                        ' the label is "Zinc, 1/day".
                        fgReachProp.GetPropRow(ThisProject.ProjectData.Substance.Name & ", 1/day", .KSubstance, Nothing, False, "")
                        With .K2
                            fgReachProp.GetPropRow("K2 Option", .Type, clsProject.TypeDesc, False, "")
                            fgReachProp.GetPropRow("Fixed K2, 1/day", .K2, Nothing, False, "")
                            fgReachProp.GetPropRow("Tsivoglou Esc. Coef.", .EscCoefficient, Nothing, False, "")
                        End With
                        fgReachProp.GetPropRow("SOD, g/m2/day", .KSOD, Nothing, False, "")
                        fgReachProp.GetPropRow("Bottom Fraction (0.0 to 1.0)", .BotFrac, Nothing, False, "")
                        fgReachProp.GetPropRow("Net P/R, mg/L/day", .KPR, Nothing, False, "")
                        ' From here the rows feed the Calibration sub-record and the reach's own
                        ' DO standard, not the inflow concentrations of the same kind saved above.
                        fgReachProp.GetPropRow("DO, mg/L", .Calibration.DOx, Nothing, False, "")
                        fgReachProp.GetPropRow("DO Deficit, mg/L", .Calibration.DODef, Nothing, False, "")
                        fgReachProp.GetPropRow("CBODu, mg/L", .Calibration.CBOD, Nothing, False, "")
                        fgReachProp.GetPropRow("CBODu2, mg/L", .Calibration.CBOD2, Nothing, False, "")
                        fgReachProp.GetPropRow("NBODu, mg/L", .Calibration.NBOD, Nothing, False, "")
                        fgReachProp.GetPropRow("TNH3, mg/L", .Calibration.NH3, Nothing, False, "")
                        fgReachProp.GetPropRow(ThisProject.ProjectData.Substance.Name & ", " & ThisProject.ProjectData.Substance.Units, .Calibration.Substance, Nothing, False, "")
                        fgReachProp.GetPropRow("DO Standard, mg/L", .DoStd.MinDO, Nothing, False, "")
                    ' A tributary saves only its inflow (flow option, area, yield, temperature, DO
                    ' and loads), with no geometry or rate rows.
                    ElseIf .Type = clsProject.enumReachType.rtTributary Then
                        fgReachProp.GetPropRow("Streamflow Option", .Flow.Type, clsProject.TypeDesc, False, "")
                        fgReachProp.GetPropRow("Fixed Streamflow, cfs, +/-", .Flow.Flow, Nothing, False, "")
                        fgReachProp.GetPropRow("Tributary Dr. Area, sq mi", .Area, Nothing, False, "")
                        fgReachProp.GetPropRow("Stream Yield, cfs/sq mi", .Flow.Factor, Nothing, False, "")
                        fgReachProp.GetPropRow("Water Temp, °C", .Temp, Nothing, False, "")
                        fgReachProp.GetPropRow("DO Option", .DOx.Type, clsProject.TypeDesc, False, "")
                        fgReachProp.GetPropRow("Fixed DO, mg/L", .DOx.DOx, Nothing, False, "")
                        fgReachProp.GetPropRow("Percent Saturation", .DOx.PctSat, Nothing, False, "")
                        fgReachProp.GetPropRow("CBODu, mg/L", .CBOD, Nothing, False, "")
                        fgReachProp.GetPropRow("CBODu2, mg/L", .CBOD2, Nothing, False, "")
                        fgReachProp.GetPropRow("NBODu, mg/L", .NBOD, Nothing, False, "")
                        fgReachProp.GetPropRow("TNH3, mg/L", .NH3, Nothing, False, "")
                        fgReachProp.GetPropRow(ThisProject.ProjectData.Substance.Name & ", " & ThisProject.ProjectData.Substance.Units, .Substance, Nothing, False, "")
                    ' An intake stores only a flow, in mgd.
                    ElseIf .Type = clsProject.enumReachType.rtIntake Then
                        fgReachProp.GetPropRow("Flow, mgd", .Flow.Flow, Nothing, False, "")
                    ' A discharge stores its flow in mgd and its loads, with a single DO value and
                    ' no DO option row.
                    ElseIf .Type = clsProject.enumReachType.rtDischarge Then
                        fgReachProp.GetPropRow("Flow, mgd", .Flow.Flow, Nothing, False, "")
                        fgReachProp.GetPropRow("CBODu, mg/L", .CBOD, Nothing, False, "")
                        fgReachProp.GetPropRow("CBODu2, mg/L", .CBOD2, Nothing, False, "")
                        fgReachProp.GetPropRow("NBODu, mg/L", .NBOD, Nothing, False, "")
                        fgReachProp.GetPropRow("DO (+/-), mg/L", .DOx.DOx, Nothing, False, "")
                        fgReachProp.GetPropRow("TNH3, mg/L", .NH3, Nothing, False, "")
                        fgReachProp.GetPropRow(ThisProject.ProjectData.Substance.Name & ", " & ThisProject.ProjectData.Substance.Units, .Substance, Nothing, False, "")
                    ' Dam settings are kept in the separate Dam list, not in the reach record, so
                    ' the matching dam is looked up by its ReachNum.
                    ElseIf .Type = clsProject.enumReachType.rtDam Then
                        Dim D As Integer
                        ' The scan runs from 1 to NumDams, so index 0 is never visited. With
                        ' NumDams at 0 the body never runs and no dam field is written.
                        For D = 1 To ThisProject.ProjectData.NumDams
                            With ThisProject.ProjectData.Dam(D)
                                If .ReachNum = R Then
                                    fgReachProp.GetPropRow("Spillway Type", .Type, clsProject.DamDesc, False, "")
                                    fgReachProp.GetPropRow("Dam Height, ft", .Height, Nothing, False, "")
                                    fgReachProp.GetPropRow("Discharge Coefficient", .Coefficient, Nothing, False, "")
                                    ' Only the first dam whose ReachNum equals R is updated. If no
                                    ' dam matches, nothing beyond the reach name is saved.
                                    Exit For
                                End If
                            End With
                        Next D
                    End If
                End With
            End If
            ' Redraw tree
            LoadBranch()
            ' The highlight arguments come from cboReachProp.Text, the entry now showing, not from
            ' LastSelectedIndex: "Reach 4" gives branch 0 and reach 4, "Branch 2" gives branch 2
            ' and reach 0, and "General" gives 0 for both.
            ThisProject.DrawNetwork(picNetwork, vsNetwork, chkDispNames.Checked, chkDispTribs.Checked, chkDispIntakes.Checked, chkDispDams.Checked, IIf(cboReachProp.Text Like "Branch*", Val(cboReachProp.Text.Substring(6)), 0), IIf(cboReachProp.Text Like "Reach*", Val(cboReachProp.Text.Substring(5)), 0))

' Reached after a full save and redraw, or straight from the FinishEditing check, which skips
' both.
ExitSub:
        Catch ex As Exception
            ' Any exception from a model index, the grid or the drawing goes to ErrorMsg with an
            ' empty first argument and is not rethrown. Fields written before the failure keep
            ' their new values, so a save can end partly applied.
            ErrorMsg("", ex)
        End Try
    End Sub
End Class
