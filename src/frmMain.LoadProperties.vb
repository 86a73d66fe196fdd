Option Strict On

Imports System.IO
Imports System.ComponentModel
Imports C1.Win

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills fgReachProp for the item picked in cboReachProp: project-wide settings for "General
    ''' Info", branch settings for "Branch n", or reach settings for "Reach n". Afterwards it sets
    ''' which group headings start collapsed and moves the grid cursor. Any exception goes to
    ''' ErrorMsg and is not passed to the caller.
    ''' </summary>
    Private Sub LoadProperties()
        ' Everything below, including the Branch, Reach and Dam index lookups, runs inside this
        ' Try. An index parsed from unexpected combo text therefore ends the load in the Catch and
        ' does not reach the caller.
        Try
            ' Holds the collapse state of the grid as the user left it. Only the final loop reads
            ' it, to set the level-0 headings of the new item.
            Dim allCollapsed As Boolean

            ' With nothing selected there is nothing to show, so the grid is left as it is.
            If cboReachProp.SelectedIndex = -1 Then Exit Sub

            ' This scan runs before any AddPropRow call, so it reads the grid as it stood before
            ' this load. allCollapsed stays True only if every node row is collapsed, or if the
            ' grid has no node rows at all.
            With fgReachProp
                ' Starting at True and clearing on the first open heading makes this an "all
                ' collapsed" test: one open heading anywhere is enough to turn it False.
                allCollapsed = True

                ' Moving this loop below the AddPropRow calls would make it read the rows of the
                ' new item, not the grid as the user left it.
                For i As Integer = 0 To .Rows.Count - 1
                    ' Only node rows, the headings, carry a collapsed state. Ordinary property
                    ' rows are passed over.
                    If .Rows(i).IsNode Then
                        ' Any level counts here. A single expanded heading, even one below level
                        ' 0, is enough to open every level-0 heading after the load.
                        If Not .Rows(i).Node.Collapsed Then allCollapsed = False
                    End If
                Next

            End With

            ' Only one of these is filled, depending on which prefix matches below. dam is used
            ' only in the dam loop.
            Dim branch As Integer
            ' reach is used again after parsing. It is passed to CalcBN for the branch name and
            ' compared against each dam's ReachNum, so both depend on the number read from the
            ' combo text.
            Dim reach As Integer
            Dim dam As Integer

            ' Like with a trailing * tests for a prefix, so any text after "General Info" is
            ' ignored.
            If cboReachProp.Text Like "General Info*" Then
                ' Every value in this item comes from the project-wide ProjectData. Numbers pass
                ' through CStr and flags through YesNo, so each row is given its value as text.
                With ThisProject.ProjectData

                    ' This opening heading is the only row in the item that passes True as the
                    ' fifth argument. The Branch and Reach items open with the same General row.
                    fgReachProp.AddPropRow("General", "", True, 0, True, False)

                    ' Name, Description and Comments are strings already, so they go in without
                    ' conversion.
                    fgReachProp.AddPropRow("Project Name", .Name, False, 0, False, False)

                    ' Description is indexed from zero, while the labels count from one:
                    ' "Description 1" shows Description(0).
                    fgReachProp.AddPropRow("Description 1", .Description(1 - 1), False, 0, False, False)
                    fgReachProp.AddPropRow("Description 2", .Description(2 - 1), False, 0, False, False)
                    fgReachProp.AddPropRow("Description 3", .Description(3 - 1), False, 0, False, False)
                    fgReachProp.AddPropRow("Description 4", .Description(4 - 1), False, 0, False, False)

                    fgReachProp.AddPropRow("Comments", .Comments, False, 0, False, False)

                    ' These three counts are the only rows of this item whose last argument is
                    ' True.
                    fgReachProp.AddPropRow("Number of Branches", CStr(.NumBranches), False, 0, False, True)
                    fgReachProp.AddPropRow("Number of Reaches", CStr(.NumReaches), False, 0, False, True)
                    fgReachProp.AddPropRow("Number of Dams", CStr(.NumDams), False, 0, False, True)

                    ' The five Yes/No switches, the DO settings and Delta X all sit under this one
                    ' level-0 heading, up to the Arbitrary Substance heading.
                    fgReachProp.AddPropRow("Program Switches", "", True, 0, False, False)
                    fgReachProp.AddPropRow("Include CBOD2?", YesNo(.CBOD2Flag), False, 0, False, False)
                    fgReachProp.AddPropRow("Include Sediment Oxygen Demand?", YesNo(.SODFlag), False, 0, False, False)
                    fgReachProp.AddPropRow("Include Net Photosynthesis/Respiration?", YesNo(.NetPRFlag), False, 0, False, False)
                    ' The ammonia row shows ToxicFlag as stored. LoadGeneralInfo, by contrast,
                    ' always leaves the ammonia box on the settings tab unchecked.
                    fgReachProp.AddPropRow("Include Ammonia?", YesNo(.ToxicFlag), False, 0, False, False)
                    fgReachProp.AddPropRow("Inhibit Nitrification at Low DO?", YesNo(.NH3InhibitFlag), False, 0, False, False)

                    ' The enum value is converted to an integer and used to look up its display
                    ' text in clsProject. The same pattern is used for the other ...Desc and
                    ' TypeDesc lookups.
                    fgReachProp.AddPropRow("DO Saturation Equation", clsProject.DOSatEqnDesc(CInt(.DOSatEqn)), False, 0, False, False)
                    fgReachProp.AddPropRow("Use Elevation Correction?", YesNo(.DOElevFlag), False, 0, False, False)

                    ' DOStd.Type goes to DOStdDesc unchanged, so every stored type gets its own
                    ' description here. The settings tab instead groups every type other than
                    ' none, global and natural under one option.
                    fgReachProp.AddPropRow("DO Standard", clsProject.DOStdDesc(CInt(.DOStd.Type)), False, 0, False, False)
                    ' Only the minimum DO of the standard is listed. The natural multiplier, which
                    ' the settings tab shows as a percentage, has no row in this item.
                    fgReachProp.AddPropRow("Minimum DO, mg/L", CStr(.DOStd.MinDO), False, 0, False, False)

                    ' DeltaX here, and DSRMile and DSElev below, are the same fields that
                    ' LoadGeneralInfo puts in txtDeltaX, txtDSRMile and txtDSElev.
                    fgReachProp.AddPropRow("Delta X, mi", CStr(.DeltaX), False, 0, False, False)

                    ' This heading passes 1 as its fourth argument, as the four Scale Factors
                    ' sub-headings do. Every other heading in this item passes 0.
                    fgReachProp.AddPropRow("Arbitrary Substance", "", True, 1, False, False)
                    fgReachProp.AddPropRow("Included?", YesNo(.Substance.Flag), False, 0, False, False)
                    fgReachProp.AddPropRow("Name", .Substance.Name, False, 0, False, False)
                    fgReachProp.AddPropRow("Units", .Substance.Units, False, 0, False, False)

                    fgReachProp.AddPropRow("Downstream River Mile and Elevation", "", True, 0, False, False)
                    fgReachProp.AddPropRow("River Mile, mi", CStr(.DSRMile), False, 0, False, False)
                    fgReachProp.AddPropRow("Elevation, ft msl", CStr(.DSElev), False, 0, False, False)

                    fgReachProp.AddPropRow("Velocity Calculations", "", True, 0, False, False)
                    ' SoilType goes to SoilDesc unchanged. LoadGeneralInfo subtracts one from the
                    ' same value for its zero-based list.
                    fgReachProp.AddPropRow("Georgia Soil Province", clsProject.SoilDesc(CInt(.SoilType)), False, 0, False, False)
                    ' TypeDesc serves every option choice in this method: velocity coefficient,
                    ' flow, DO, depth, velocity and K2. All of them draw on the one lookup.
                    fgReachProp.AddPropRow("Velocity Coeff Option", clsProject.TypeDesc(CInt(.VelocityCoefType)), False, 0, False, False)
                    ' The same exponent appears on the settings tab in txtC1Coef.
                    fgReachProp.AddPropRow("Velocity Coeff Exponent", CStr(.VelocityExponent), False, 0, False, False)

                    ' The eight thetas follow the order of the kinetics grid, which
                    ' LoadGeneralInfo fills and SaveForm reads back row by row.
                    fgReachProp.AddPropRow("Rate Thetas", "", True, 0, False, False)
                    With .Theta
                        fgReachProp.AddPropRow("CBODu Rate Theta", CStr(.K1d), False, 0, False, False)
                        fgReachProp.AddPropRow("CBODu2 Rate Theta", CStr(.Kcbod2), False, 0, False, False)
                        fgReachProp.AddPropRow("NBODu Rate Theta", CStr(.K3d), False, 0, False, False)
                        fgReachProp.AddPropRow("Reaeration Rate Theta", CStr(.K2), False, 0, False, False)
                        fgReachProp.AddPropRow("SOD Rate Theta", CStr(.Ksod), False, 0, False, False)
                        fgReachProp.AddPropRow("Net P/R Rate Theta", CStr(.Kpr), False, 0, False, False)
                        fgReachProp.AddPropRow("TNH3 Rate Theta", CStr(.Knh3), False, 0, False, False)
                        ' This label stays fixed. The Branch and Reach items build their substance
                        ' labels from the project's substance name instead.
                        fgReachProp.AddPropRow("Arbitrary Substance Rate Theta", CStr(.Ksubstance), False, 0, False, False)
                    End With

                    ' This level-0 heading is followed by four sub-headings that pass 1 as their
                    ' fourth argument: Geometry, Streamflow and Velocity, Kinetic Rate Factors,
                    ' and Temperature and Chemical.
                    fgReachProp.AddPropRow("Scale Factors", "", True, 0, False, False)
                    With .ScaleFactor
                        fgReachProp.AddPropRow("Geometry", "", True, 1, False, False)
                        fgReachProp.AddPropRow("Lateral Inflow Drainage Area", CStr(.Area), False, 0, False, False)
                        fgReachProp.AddPropRow("Stream Elevation Delta", CStr(.DeltaElev), False, 0, False, False)
                        fgReachProp.AddPropRow("Stream Water Depth", CStr(.Depth), False, 0, False, False)
                        fgReachProp.AddPropRow("Stream Delta Elevation", CStr(.Slope), False, 0, False, False)
                        fgReachProp.AddPropRow("Streamflow and Velocity", "", True, 1, False, False)
                        ' Flow and Velocity are records, so these factors are read from fields of
                        ' those records and not from ScaleFactor itself.
                        fgReachProp.AddPropRow("Lateral Inflow", CStr(.Flow.Flow), False, 0, False, False)
                        fgReachProp.AddPropRow("Lateral Stream Yield", CStr(.Flow.Factor), False, 0, False, False)
                        fgReachProp.AddPropRow("Stream Velocity", CStr(.Velocity.Velocity), False, 0, False, False)
                        fgReachProp.AddPropRow("Stream Velocity Coefficient", CStr(.Velocity.Coefficient), False, 0, False, False)
                        fgReachProp.AddPropRow("Stream Velocity Exponent", CStr(.Velocity.Exponent), False, 0, False, False)
                        fgReachProp.AddPropRow("Kinetic Rate Factors", "", True, 1, False, False)
                        ' The rate factors are not in theta order. Net P/R comes before SOD,
                        ' Bottom Fraction sits between SOD and TNH3, and K2 comes after TNH3 with
                        ' its escape coefficient.
                        fgReachProp.AddPropRow("CBODu Rate Factor", CStr(.K1d), False, 0, False, False)
                        fgReachProp.AddPropRow("CBODu2 Rate Factor", CStr(.Kcbod2), False, 0, False, False)
                        fgReachProp.AddPropRow("NBODu Rate Factor", CStr(.K3d), False, 0, False, False)
                        fgReachProp.AddPropRow("Net P/R Rate Factor", CStr(.Kpr), False, 0, False, False)
                        fgReachProp.AddPropRow("SOD Rate Factor", CStr(.Ksod), False, 0, False, False)
                        fgReachProp.AddPropRow("Bottom Fraction", CStr(.BotFrac), False, 0, False, False)
                        fgReachProp.AddPropRow("TNH3 Rate Factor", CStr(.KNH3), False, 0, False, False)
                        ' K2 is a record here too. Its K2 field is the reaeration factor, and
                        ' EscCoefficient is the Tsivoglou coefficient on the next row.
                        fgReachProp.AddPropRow("Reaeration Rate Factor", CStr(.K2.K2), False, 0, False, False)
                        fgReachProp.AddPropRow("Tsivoglou Esc Coefficient", CStr(.K2.EscCoefficient), False, 0, False, False)
                        fgReachProp.AddPropRow("Temperature and Chemical", "", True, 1, False, False)
                        fgReachProp.AddPropRow("Water Temp, +/- °C", CStr(.Temp), False, 0, False, False)
                        fgReachProp.AddPropRow("Lateral Inflow CBODu", CStr(.CBOD), False, 0, False, False)
                        fgReachProp.AddPropRow("Lateral Inflow CBODu2", CStr(.CBOD2), False, 0, False, False)
                        fgReachProp.AddPropRow("Lateral Inflow NBODu", CStr(.NBOD), False, 0, False, False)
                        ' DOx is a record holding a concentration and a percent saturation, each
                        ' shown on its own row. The Branch and Reach items read the same two
                        ' fields.
                        fgReachProp.AddPropRow("Lateral Inflow DO", CStr(.DOx.DOx), False, 0, False, False)
                        fgReachProp.AddPropRow("Lateral Inflow Percent Saturation", CStr(.DOx.PctSat), False, 0, False, False)
                        fgReachProp.AddPropRow("Lateral Inflow pH", CStr(.pH), False, 0, False, False)
                        fgReachProp.AddPropRow("Lateral Inflow TNH3", CStr(.NH3), False, 0, False, False)
                        ' ScaleFactor.Substance is the last row of General Info. The kinetic group
                        ' above has no substance rate factor.
                        fgReachProp.AddPropRow("Lateral Inflow Arbitrary Substance", CStr(.Substance), False, 0, False, False)
                    End With

                End With
            ElseIf cboReachProp.Text Like "Branch*" Then
                ' Like "Branch*" guarantees at least six characters, so Substring(6) cannot fail
                ' here. Val reads the leading number and stops at the first character that is not
                ' numeric. For example, "Branch 12: Main" gives Val(" 12: Main") = 12. Text with
                ' no digits gives 0.
                branch = CInt(Val(cboReachProp.Text.Substring(6)))
                ' An index outside the Branch array throws when this With is entered. No branch
                ' row has been added at that point, and the Catch reports the error.
                With ThisProject.ProjectData.Branch(branch)
                    fgReachProp.AddPropRow("General", "", True, 0, True, False)
                    fgReachProp.AddPropRow("Branch Name", .Name, False, 0, False, False)
                    ' JoinFile raises each joined branch's Type by the level of the branch it
                    ' flows into, so BranchDesc receives those raised numbers.
                    fgReachProp.AddPropRow("Branch Type", clsProject.BranchDesc(CInt(.Type)), False, 0, False, True)
                    fgReachProp.AddPropRow("Number of Reaches", CStr(.NumReaches), False, 0, False, True)
                    fgReachProp.AddPropRow("Connections", "", True, 0, False, False)
                    ' USReach is the branch's first reach. JoinFile finds the last reach as
                    ' USReach + NumReaches - 1, so a branch starting at reach 5 with 3 reaches
                    ' ends at reach 7.
                    fgReachProp.AddPropRow("US Reach @ Headwater", CStr(.USReach), False, 0, False, True)
                    ' Unlike US Reach, this row passes False as its last argument. JoinFile sets
                    ' this same field to the reach that a joined branch flows into.
                    fgReachProp.AddPropRow("DS Reach @ Confluence", CStr(.DSReach), False, 0, False, False)
                    fgReachProp.AddPropRow("Branch Flags and Formulas", "", True, 0, False, False)
                    fgReachProp.AddPropRow("Depths Computed?", YesNo(.DepthFlag), False, 0, False, False)
                    fgReachProp.AddPropRow("Reaeration Formula", clsProject.ReaerationEqnDesc(CInt(.ReaerationEqn)), False, 0, False, False)
                    fgReachProp.AddPropRow("Dobbins-O'Connor Coefficient", CStr(.DobbinsCoef), False, 0, False, False)
                    fgReachProp.AddPropRow("Velocity Formula", clsProject.VelocityEqnDesc(CInt(.VelocityEqn)), False, 0, False, False)
                    fgReachProp.AddPropRow("Headwater Conditions", "", True, 0, False, False)

                    ' Headwater is a record of the branch. Its Flow and DOx fields each pair an
                    ' option type with values, as in the reach rows further down.
                    With .Headwater
                        fgReachProp.AddPropRow("Streamflow Option", clsProject.TypeDesc(CInt(.Flow.Type)), False, 0, False, False)
                        ' The fixed flow, drainage area and yield rows are all added whatever the
                        ' streamflow option is. The option row does not hide the others.
                        fgReachProp.AddPropRow("Fixed Flow, cfs", CStr(.Flow.Flow), False, 0, False, False)
                        fgReachProp.AddPropRow("HW Dr. Area, sq mi", CStr(.Area), False, 0, False, False)
                        fgReachProp.AddPropRow("Stream Yield, cfs/sq mi", CStr(.Flow.Factor), False, 0, False, False)
                        fgReachProp.AddPropRow("Water Temperature, °C", CStr(.Temp), False, 0, False, False)
                        fgReachProp.AddPropRow("DO Option", clsProject.TypeDesc(CInt(.DOx.Type)), False, 0, False, False)
                        fgReachProp.AddPropRow("Fixed DO, mg/L", CStr(.DOx.DOx), False, 0, False, False)
                        fgReachProp.AddPropRow("Percent Saturation", CStr(.DOx.PctSat), False, 0, False, False)
                        fgReachProp.AddPropRow("CBODu, mg/L", CStr(.CBOD), False, 0, False, False)
                        fgReachProp.AddPropRow("CBODu2, mg/L", CStr(.CBOD2), False, 0, False, False)
                        fgReachProp.AddPropRow("NBODu, mg/L", CStr(.NBOD), False, 0, False, False)
                        fgReachProp.AddPropRow("Total Ammonia, mg/L", CStr(.NH3), False, 0, False, False)
                        ' The label is built from the project's substance name and units, so it
                        ' changes with the project settings. The same label is used in each
                        ' section that shows a substance value.
                        fgReachProp.AddPropRow(ThisProject.ProjectData.Substance.Name & ", " & ThisProject.ProjectData.Substance.Units, CStr(.Substance), False, 0, False, False)
                        ' The headwater's river mile and elevation pass True as the last argument,
                        ' as the counts do in General Info.
                        fgReachProp.AddPropRow("River Mile", CStr(.RMile), False, 0, False, True)
                        fgReachProp.AddPropRow("Elevation, ft msl", CStr(.Elev), False, 0, False, True)
                    End With

                End With
            ElseIf cboReachProp.Text Like "Reach*" Then
                ' As with branches, the prefix test guarantees five characters before
                ' Substring(5). For example, "Reach 7" gives 7.
                reach = CInt(Val(cboReachProp.Text.Substring(5)))
                ' As with branches, an out-of-range reach index throws when this With is entered,
                ' before any reach row is added.
                With ThisProject.ProjectData.Reach(reach)
                    fgReachProp.AddPropRow("General", "", True, 0, True, False)
                    fgReachProp.AddPropRow("Reach Name", .Name, False, 0, False, False)
                    ' Reach Type and the three Connections rows below pass True as the last
                    ' argument. Apart from the headings, only the reach name in these two groups
                    ' passes False.
                    fgReachProp.AddPropRow("Reach Type", clsProject.ReachDesc(CInt(.Type)), False, 0, False, True)
                    fgReachProp.AddPropRow("Connections", "", True, 0, False, False)
                    ' The branch name is found by passing the reach number to ThisProject.CalcBN.
                    ' It is not read from a field of the reach.
                    fgReachProp.AddPropRow("Branch", ThisProject.ProjectData.Branch(ThisProject.CalcBN(reach)).Name, False, 0, False, True)
                    fgReachProp.AddPropRow("US Reach", CStr(.USReach), False, 0, False, True)
                    ' Both US and DS Reach pass True here, while the Branch item passes False for
                    ' its DS Reach row.
                    fgReachProp.AddPropRow("DS Reach", CStr(.DSReach), False, 0, False, True)

                    ' Only stream, tributary, intake, discharge and dam reaches get sections
                    ' beyond General and Connections. Any other type shows just those two
                    ' headings.
                    If .Type = clsProject.enumReachType.rtStream Then
                        ' Stream reaches carry the longest list: geometry, depth, velocity, water
                        ' quality, lateral inflow, decay rates, reaeration, calibration and a DO
                        ' standard.
                        fgReachProp.AddPropRow("Stream Geometry", "", True, 0, False, False)
                        fgReachProp.AddPropRow("Lateral Drainage Area, sq mi", CStr(.Area), False, 0, False, False)
                        fgReachProp.AddPropRow("Reach Length, mi", CStr(.Length), False, 0, False, False)
                        fgReachProp.AddPropRow("Delta Elevation, ft", CStr(.DeltaElev), False, 0, False, False)
                        fgReachProp.AddPropRow("Stream Depth", "", True, 0, False, False)

                        ' Inside this With, .Type is the depth option of the Depth record, not the
                        ' reach type tested above. .Depth is its fixed depth.
                        With .Depth
                            fgReachProp.AddPropRow("Depth Option", clsProject.TypeDesc(CInt(.Type)), False, 0, False, False)
                            fgReachProp.AddPropRow("Fixed Depth, ft", CStr(.Depth), False, 0, False, False)
                            fgReachProp.AddPropRow("Depth Coefficient", CStr(.Coefficient), False, 0, False, False)
                            fgReachProp.AddPropRow("Depth Exponent", CStr(.Exponent), False, 0, False, False)
                        End With

                        With .Velocity
                            ' As with Depth, .Type and .Velocity inside this block are fields of
                            ' the Velocity record, not of the reach.
                            fgReachProp.AddPropRow("Stream Velocity", "", True, 0, False, False)

                            fgReachProp.AddPropRow("Velocity Option", clsProject.TypeDesc(CInt(.Type)), False, 0, False, False)
                            fgReachProp.AddPropRow("Fixed Velocity, fps", CStr(.Velocity), False, 0, False, False)
                            fgReachProp.AddPropRow("Velocity Coefficient", CStr(.Coefficient), False, 0, False, False)
                            fgReachProp.AddPropRow("Velocity Exponent", CStr(.Exponent), False, 0, False, False)
                        End With

                        fgReachProp.AddPropRow("Instream Water Quality", "", True, 0, False, False)
                        fgReachProp.AddPropRow("Water Temp, °C", CStr(.Temp), False, 0, False, False)
                        fgReachProp.AddPropRow("pH", CStr(.pH), False, 0, False, False)

                        fgReachProp.AddPropRow("Lateral Inflow", "", True, 0, False, False)
                        fgReachProp.AddPropRow("Lateral Inflow Option", clsProject.TypeDesc(CInt(.Flow.Type)), False, 0, False, False)
                        fgReachProp.AddPropRow("Fixed Flow, cfs, +/-", CStr(.Flow.Flow), False, 0, False, False)
                        ' This row shows the same .Area value that already appears under Stream
                        ' Geometry.
                        fgReachProp.AddPropRow("Lateral Drainage Area, sq mi", CStr(.Area), False, 0, False, False)
                        fgReachProp.AddPropRow("Stream Yield, cfs/sq mi", CStr(.Flow.Factor), False, 0, False, False)
                        fgReachProp.AddPropRow("Lateral Water Quality", "", True, 0, False, False)

                        ' The DO option, fixed DO and percent saturation rows are all shown
                        ' whatever option is set, as in the headwater rows.
                        fgReachProp.AddPropRow("DO Option", clsProject.TypeDesc(CInt(.DOx.Type)), False, 0, False, False)
                        fgReachProp.AddPropRow("Fixed DO, mg/L", CStr(.DOx.DOx), False, 0, False, False)
                        fgReachProp.AddPropRow("Percent Saturation", CStr(.DOx.PctSat), False, 0, False, False)
                        fgReachProp.AddPropRow("CBODu, mg/L", CStr(.CBOD), False, 0, False, False)
                        fgReachProp.AddPropRow("CBODu2, mg/L", CStr(.CBOD2), False, 0, False, False)
                        fgReachProp.AddPropRow("NBODu, mg/L", CStr(.NBOD), False, 0, False, False)
                        fgReachProp.AddPropRow("TNH3, mg/L", CStr(.NH3), False, 0, False, False)
                        ' The label is rebuilt from ProjectData each time LoadProperties runs, so
                        ' a renamed substance shows on the next load of this item.
                        fgReachProp.AddPropRow(ThisProject.ProjectData.Substance.Name & ", " & ThisProject.ProjectData.Substance.Units, CStr(.Substance), False, 0, False, False)

                        ' These 20°C rates are read from the reach itself. They do not come from
                        ' the project's thetas or scale factors.
                        fgReachProp.AddPropRow("BOD, Ammonia, and Substance Decay at 20°C", "", True, 0, False, False)
                        fgReachProp.AddPropRow("CBODu, 1/day", CStr(.K1d), False, 0, False, False)
                        fgReachProp.AddPropRow("CBODu2, 1/day", CStr(.KCBOD2), False, 0, False, False)
                        fgReachProp.AddPropRow("NBODu, 1/day", CStr(.K3d), False, 0, False, False)
                        fgReachProp.AddPropRow("TNH3, 1/day", CStr(.KNH3), False, 0, False, False)
                        ' This label uses the substance name with per-day units. The concentration
                        ' rows above use the project's units instead.
                        fgReachProp.AddPropRow(ThisProject.ProjectData.Substance.Name & ", 1/day", CStr(.KSubstance), False, 0, False, False)

                        fgReachProp.AddPropRow("Reaeration, SOD, Net P/R at 20°C", "", True, 0, False, False)


                        ' Inside this With, .Type is the K2 option, and .K2 is the fixed-rate
                        ' field of the record of the same name.
                        With .K2
                            fgReachProp.AddPropRow("K2 Option", clsProject.TypeDesc(CInt(.Type)), False, 0, False, False)
                            fgReachProp.AddPropRow("Fixed K2, 1/day", CStr(.K2), False, 0, False, False)
                            fgReachProp.AddPropRow("Tsivoglou Esc. Coef.", CStr(.EscCoefficient), False, 0, False, False)
                        End With
                        ' KSOD, BotFrac and KPR are read after the K2 With block closes, so they
                        ' are fields of the reach again.
                        fgReachProp.AddPropRow("SOD, g/m2/day", CStr(.KSOD), False, 0, False, False)
                        fgReachProp.AddPropRow("Bottom Fraction (0.0 to 1.0)", CStr(.BotFrac), False, 0, False, False)
                        fgReachProp.AddPropRow("Net P/R, mg/L/day", CStr(.KPR), False, 0, False, False)

                        fgReachProp.AddPropRow("Measured Calibration Data", "", True, 0, False, False)

                        ' Calibration values come from the reach's own Calibration record, kept
                        ' apart from the lateral inflow fields above. Only this group has a DO
                        ' deficit row.
                        fgReachProp.AddPropRow("DO, mg/L", CStr(.Calibration.DOx), False, 0, False, False)
                        fgReachProp.AddPropRow("DO Deficit, mg/L", CStr(.Calibration.DODef), False, 0, False, False)
                        fgReachProp.AddPropRow("CBODu, mg/L", CStr(.Calibration.CBOD), False, 0, False, False)
                        fgReachProp.AddPropRow("CBODu2, mg/L", CStr(.Calibration.CBOD2), False, 0, False, False)
                        fgReachProp.AddPropRow("NBODu, mg/L", CStr(.Calibration.NBOD), False, 0, False, False)
                        fgReachProp.AddPropRow("TNH3, mg/L", CStr(.Calibration.NH3), False, 0, False, False)
                        fgReachProp.AddPropRow(ThisProject.ProjectData.Substance.Name & ", " & ThisProject.ProjectData.Substance.Units, CStr(.Calibration.Substance), False, 0, False, False)

                        fgReachProp.AddPropRow("DO Standards", "", True, 0, False, False)
                        ' This is the reach's own minimum. General Info shows the project's
                        ' DOStd.MinDO instead.
                        fgReachProp.AddPropRow("DO Standard, mg/L", CStr(.DoStd.MinDO), False, 0, False, False)
                    ' A tributary shows flow and water quality but none of the stream's geometry,
                    ' decay, reaeration or calibration rows.
                    ElseIf .Type = clsProject.enumReachType.rtTributary Then

                        fgReachProp.AddPropRow("Tributary Area and Flow", "", True, 0, False, False)
                        fgReachProp.AddPropRow("Streamflow Option", clsProject.TypeDesc(CInt(.Flow.Type)), False, 0, False, False)
                        fgReachProp.AddPropRow("Fixed Streamflow, cfs, +/-", CStr(.Flow.Flow), False, 0, False, False)
                        ' Area here is the same reach field that stream reaches label as lateral
                        ' drainage area; only the label changes with the type.
                        fgReachProp.AddPropRow("Tributary Dr. Area, sq mi", CStr(.Area), False, 0, False, False)
                        fgReachProp.AddPropRow("Stream Yield, cfs/sq mi", CStr(.Flow.Factor), False, 0, False, False)

                        fgReachProp.AddPropRow("Tributary Water Quality", "", True, 0, False, False)
                        ' A tributary has a temperature row and a DO option with percent
                        ' saturation, which the discharge rows below leave out.
                        fgReachProp.AddPropRow("Water Temp, °C", CStr(.Temp), False, 0, False, False)
                        fgReachProp.AddPropRow("DO Option", clsProject.TypeDesc(CInt(.DOx.Type)), False, 0, False, False)
                        fgReachProp.AddPropRow("Fixed DO, mg/L", CStr(.DOx.DOx), False, 0, False, False)
                        fgReachProp.AddPropRow("Percent Saturation", CStr(.DOx.PctSat), False, 0, False, False)
                        fgReachProp.AddPropRow("CBODu, mg/L", CStr(.CBOD), False, 0, False, False)
                        fgReachProp.AddPropRow("CBODu2, mg/L", CStr(.CBOD2), False, 0, False, False)
                        fgReachProp.AddPropRow("NBODu, mg/L", CStr(.NBOD), False, 0, False, False)
                        fgReachProp.AddPropRow("TNH3, mg/L", CStr(.NH3), False, 0, False, False)
                        fgReachProp.AddPropRow(ThisProject.ProjectData.Substance.Name & ", " & ThisProject.ProjectData.Substance.Units, CStr(.Substance), False, 0, False, False)

                    ' An intake shows only its flow, labelled in mgd, where stream and tributary
                    ' flows are labelled in cfs.
                    ElseIf .Type = clsProject.enumReachType.rtIntake Then
                        fgReachProp.AddPropRow("Flow", "", True, 0, False, False)
                        fgReachProp.AddPropRow("Flow, mgd", CStr(.Flow.Flow), False, 0, False, False)

                    ElseIf .Type = clsProject.enumReachType.rtDischarge Then
                        ' A discharge has no temperature, DO option or percent saturation row. Its
                        ' single DO row shows DOx.DOx, labelled +/-.
                        fgReachProp.AddPropRow("Flow and Water Quality", "", True, 0, False, False)
                        fgReachProp.AddPropRow("Flow, mgd", CStr(.Flow.Flow), False, 0, False, False)
                        fgReachProp.AddPropRow("CBODu, mg/L", CStr(.CBOD), False, 0, False, False)
                        fgReachProp.AddPropRow("CBODu2, mg/L", CStr(.CBOD2), False, 0, False, False)
                        fgReachProp.AddPropRow("NBODu, mg/L", CStr(.NBOD), False, 0, False, False)
                        fgReachProp.AddPropRow("DO (+/-), mg/L", CStr(.DOx.DOx), False, 0, False, False)
                        fgReachProp.AddPropRow("TNH3, mg/L", CStr(.NH3), False, 0, False, False)
                        fgReachProp.AddPropRow(ThisProject.ProjectData.Substance.Name & ", " & ThisProject.ProjectData.Substance.Units, CStr(.Substance), False, 0, False, False)

                    ' The dam's data is not part of the reach record. It is found by searching the
                    ' project's dam list for an entry whose ReachNum equals this reach.
                    ElseIf .Type = clsProject.enumReachType.rtDam Then
                        fgReachProp.AddPropRow("Spillway Characteristics", "", True, 0, False, False)
                        ' Dams are indexed from 1 to NumDams here. With NumDams = 0 the loop body
                        ' never runs.
                        For dam = 1 To ThisProject.ProjectData.NumDams
                            With ThisProject.ProjectData.Dam(dam)
                                ' ReachNum links a dam entry to the reach number parsed from the
                                ' combo text. For example, "Reach 7" shows the first dam whose
                                ' ReachNum is 7.
                                If .ReachNum = reach Then
                                    ' The spillway type goes through DamDesc like the other enum
                                    ' lookups. Height and coefficient are shown as stored.
                                    fgReachProp.AddPropRow("Spillway Type", clsProject.DamDesc(CInt(.Type)), False, 0, False, False)
                                    fgReachProp.AddPropRow("Dam Height, ft", CStr(.Height), False, 0, False, False)
                                    fgReachProp.AddPropRow("Discharge Coefficient", CStr(.Coefficient), False, 0, False, False)
                                    ' Only the first dam that matches is shown. If no dam matches,
                                    ' the "Spillway Characteristics" heading appears with no rows
                                    ' under it.
                                    Exit For
                                End If
                            End With
                        Next
                    End If

                End With
            End If

            ' Top-level headings take the state captured before the load. If the user had every
            ' group collapsed, they stay collapsed. If any group was open, the top-level groups
            ' open. Deeper headings are always collapsed.
            With fgReachProp
                ' This loop runs over the rows of the new item, after every AddPropRow call, so
                ' only the allCollapsed value captured earlier carries the old state.
                For i As Integer = 0 To .Rows.Count - 1
                    If .Rows(i).IsNode Then
                        With .Rows(i).Node
                            If .Level = 0 Then
                                ' For example, switching to a Reach item from a grid whose
                                ' headings were all closed leaves General, Connections and its
                                ' other level-0 headings closed. If one heading had been open,
                                ' they all open.
                                .Collapsed = allCollapsed
                            Else
                                .Collapsed = True
                            End If
                        End With
                    End If
                Next
                ' The cursor is placed at row 2, column 1 after every load, whatever item was
                ' chosen.
                .Row = 2
                ' Row and Col are fixed numbers set after the collapse states. They do not depend
                ' on which item was loaded or how many rows it has.
                .Col = 1
            End With

        Catch ex As Exception
            ' Rows added before a failure are not removed here, so the grid can be left partly
            ' filled.
            ErrorMsg("", ex)
        End Try
    End Sub

End Class
