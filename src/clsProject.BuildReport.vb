' Turns the project's settings and reach results into report tables, one for each entry in a list
' of report ids, either filling only the caller's grid or also sending the tables to a print form.
' For each report, a Select Case does one of two things: the general and branch reports write
' fixed tables straight to the print form, and every other report switches on columns in a Boolean
' array indexed by report-variable id. For those other reports, a shared loop then walks every
' branch from its upstream reach along the downstream links. It asks GetReportVar for one text
' cell per switched-on column and appends the rows to the caller's grid. When output is requested,
' that grid is copied to the print form along with titles, symbol rows, theta rows and notes, and
' the form is printed, closed and disposed at the end. In the text passed to AddGridContents, "~"
' ends a cell and "|" ends a row, and the third argument matches the number of rows.
Option Explicit On
Imports System.Drawing.Text.TextRenderingHint
Imports C1.Win.FlexGrid
Imports OfficeOpenXml

Partial Friend Class clsProject

    '**********************************************************************
    '*  BuildReport	()
    '*		Builds a specific report and places it in a grid.
    '**********************************************************************
    Friend Sub BuildReport(arReportNum() As enumReports, fgDest As MyFlexGrid, Output As enumOutput, Optional ThisBranch As Integer = 0, Optional SourceForm As System.Windows.Forms.Form = Nothing)

        ' Print holds the print form for the whole call and is created only when Output is not
        ' outputNone. The grid-copy, footer and final print steps test Output before using it, and
        ' the error path tests it for Nothing before disposing it.
        Dim Print As frmPrint
        Try

            'Initialize print page and print settings:
            Dim PrintHeader As Boolean = CBool(GetSetting("DOSAG", "Reports", "Print Header", CStr(True)))
            ' Both switches come from the user's stored settings and default to True when nothing
            ' was saved. CBool turns the stored text back into a Boolean, so stored text that is
            ' not Boolean raises an error, which the Catch reports.
            Dim PrintFooter As Boolean = CBool(GetSetting("DOSAG", "Reports", "Print Footer", CStr(True)))

            ' With outputNone only fgDest is filled. No print form exists, so the page header is
            ' not built.
            If Output = enumOutput.outputNone Then
                'NOP
            Else
                Print = New frmPrint
                Call Print.Initialize(True)

                ' The page header goes in first, before any report, so it heads the whole print
                ' job and not each table.
                If PrintHeader Then
                    Dim strTemp As String = ""
                    Dim I As Integer = 0
                    Dim J As Integer = 0
                    Do
                        If Not ProjectData.ReportHeadingLinked Then
                            If ProjectData.ReportHeading(J).Trim <> "" Then
                                strTemp &= ProjectData.ReportHeading(J) & "|"
                                I += 1
                            End If
                        Else
                            If ProjectData.Description(J).Trim <> "" Then
                                strTemp &= ProjectData.Description(J) & "|"
                                I += 1
                            End If
                        End If

                        J += 1
                    Loop Until J = 4

                    Call Print.AddGridContents("", strTemp, I, 1, 0)

                End If
            End If

            ' Reports are produced in the order given in arReportNum. All of them go into the same
            ' print form and are built through the same fgDest.
            For Each NextReport As enumReports In arReportNum
                ' Show is a fresh all-False array for each report, and each index is an
                ' enumReportVars id. The loops below walk it from 0 to 109, so table columns come
                ' out in ascending id order, not in the order the Case blocks set them.
                Dim Show(109) As Boolean 'Turns off columns subject to criteria

                ' strTitle stays empty for the report ids whose Case sets no title (Hydraulics,
                ' WaterQuality, DoSummary, DecayRates, Reaeration and Ammonia). Their tables are
                ' therefore passed to the print form with an empty title.
                Dim strTitle As String = ""
                ' Nested With blocks further down hide ProjectData's own members, which is why
                ' code inside them names ProjectData explicitly.
                With ProjectData
                    Select Case NextReport
                        ' The general report writes label/value tables directly to the print form
                        ' and never fills fgDest. Each label text starts with "~", so the label
                        ' sits in the second cell.
                        Case enumReports.GeneralInput
                            Call Print.AddGridContents("General Settings Report", "", 0, 1, 0)
                            ' The model block has 13 rows, counting the empty row before the
                            ' version line. The release shown is built from the major, minor and
                            ' build parts of the executing assembly's file version.
                            Call Print.AddGridContents("Model Name and Description", String.Format("~Model Name:~{0}|~Description:~{1}|~~{2}|~~{3}|~~{4}|~Comments:~{5}|~Reaches:~{6}|~Branches:~{7}|~Intakes:~{8}|~Discharges:~{9}|~Dams:~{10}||~SolleMex Model Version:~{11} (Release {12}.{13}.{14})", .Name, .Description(0), .Description(1), .Description(2), .Description(3), .Comments, .NumReaches, .NumBranches, .NumReachType(enumReachType.rtIntake), .NumReachType(enumReachType.rtDischarge), .NumReachType(enumReachType.rtDam), "4.00", FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetExecutingAssembly.Location).FileMajorPart, FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetExecutingAssembly.Location).FileMinorPart, FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetExecutingAssembly.Location).FileBuildPart), 13, 8, 0)

                            '11/9/2022 - added CBOD2Flag:
                            Call Print.AddGridContents("Program Switches", String.Format("~Include CBOD2:~{7}|~Include SOD:~{0}|~Include Net P/R:~{1}|~Include NH3:~{2}|~Include Arbitrary Substance:~{3}: {4}, {5}|~Computational Delta X:~{6}, mi", OnOff(.SODFlag), OnOff(.NetPRFlag), OnOff(.ToxicFlag), OnOff(.Substance.Flag), .Substance.Name, .Substance.Units, .DeltaX, OnOff(.CBOD2Flag)), 6, 3, 0)

                            ' The settings blocks here pass 2, 3, 2 and 5 as row counts, each with
                            ' three columns. Adding or removing a "|" row in one of these texts
                            ' needs its count changed with it.
                            Call Print.AddGridContents("Dissolved Oxygen Saturation Equation", String.Format("~Equation Used:~{0}|~Elevation Correction:~{1}", DOSatEqnDesc(.DOSatEqn), OnOff(.DOElevFlag)), 2, 3, 0)

                            Call Print.AddGridContents("Dissolved Oxygen Standards", String.Format("~Method Used:~{0}|~Fixed Minimum DO:~{1} mg/L|~DO Standard Note:~{2}|", DOStdDesc(.DOStd.Type), .DOStd.MinDO, .DOStd.Notes), 3, 3, 0)

                            Call Print.AddGridContents("Downstream River Mile and Elevation", String.Format("~River Mile:~{0} mi.|~Elevation:~{1} (ft msl)|", .DSRMile, .DSElev), 2, 3, 0)

                            ' The velocity equation is printed with the selected soil province's
                            ' Bo, Qa, Sb, Ac and Ld values in place of {4} to {8}. It reads
                            ' "V=Bo*(Q^Qa)*(S^Sb)*(A^Ac)*(L^Ld)" with numbers filled in.
                            Call Print.AddGridContents("Velocity Calculations", String.Format("~Georgia Soil Province:~{0}|~Soil Velocity Equation:~ V={4}*(Q^{5})*(S^{6})*(A^{7})*(L^{8})|~Velocity Coefficient Option:~{1}|~C1 Based On:~{2}|~User Specified C1:~{3}", SoilDesc(.SoilType), TypeDesc(.VelocityCoefType), PoolRiffleDesc(.PoolRiffleType), .VelocityExponent, Soil(.SoilType).Bo, Soil(.SoilType).Qa, Soil(.SoilType).Sb, Soil(.SoilType).Ac, Soil(.SoilType).Ld), 5, 3, 0)

                            ' SourceForm must be a frmMain for this report and for the branch
                            ' report, because its on-screen grids are handed to the print form as
                            ' they are. Without it, the member access fails and the Catch reports
                            ' the error.
                            Call Print.AddGridContents("Dam Reach Data", CType(SourceForm, frmMain).fgDams, 0, True)
                            Call Print.AddGridContents("Rate Thetas", CType(SourceForm, frmMain).fgKinetics, 1, True)

                        Case enumReports.BranchInput
                            Call Print.AddGridContents("Branch/Headwater Data Report", "", 0, 1, 0)

                            ' The branch list is the on-screen general grid. The three headwater
                            ' tables that follow are built in temporary grids from ProjectData.
                            Call Print.AddGridContents("Branches", CType(SourceForm, frmMain).fgGeneral, 0, True)

                            Dim fgTemp As New MyFlexGrid
                            ' In SetHeadings, "~" separates columns, and each column's heading is
                            ' given as two parts joined by "|", such as "Fixed Flow|cfs".
                            fgTemp.SetHeadings("Branch|No.~Branch|Name~Streamflow|Option~Fixed Flow|cfs~Drainage|Area, sq mi~Stream Yield|cfs/sq mi~Streamflow|cfs")
                            For I As Integer = 1 To .NumBranches
                                With .Branch(I).Headwater
                                    ' Inside this With, .Flow and .Area belong to the headwater,
                                    ' so the branch name is reached through ProjectData. Example:
                                    ' a fixed flow of 12.5, an area of 40.25 and a factor of 0.3
                                    ' give the cells 12.50, 40.250 and 0.30.
                                    fgTemp.AddRow(String.Format("{0}~{1}~{2}~{3:0.00}~{4:0.000}~{5:0.00}~{6}", I, ProjectData.Branch(I).Name, TypeDesc(.Flow.Type), .Flow.Flow, .Area, .Flow.Factor, .Flow.CalcFlow.ToString("0.00")))
                                End With
                            Next I
                            ' The temporary grid is passed with True as the last argument, the
                            ' same as the on-screen grids above.
                            Call Print.AddGridContents("Headwater Area and Streamflow", fgTemp, 0, True)

                            ' A new grid is made for each headwater table, so rows from the
                            ' previous table are not carried into the next.
                            fgTemp = New MyFlexGrid
                            fgTemp.SetHeadings("Branch|No.~Branch|Name~Water Temp|°C~DO|Option~Fixed DO|mg/L~Percent|Saturation~DO|mg/L")
                            For I As Integer = 1 To .NumBranches
                                With .Branch(I).Headwater
                                    fgTemp.AddRow(String.Format("{0}~{1}~{2:0.0}~{3}~{4:0.00}~{5:0.00}~{6}", I, ProjectData.Branch(I).Name, .Temp, TypeDesc(.DOx.Type), .DOx.DOx, .DOx.PctSat, .DOx.CalcDO.ToString("0.00")))
                                End With
                            Next I
                            Call Print.AddGridContents("Headwater Temperature and Dissolved Oxygen", fgTemp, 0, True)

                            fgTemp = New MyFlexGrid
                            '9/4/2022 - added IIFs to all columns, to print nothing at all if flag is off
                            fgTemp.SetHeadings("Branch|No.~Branch|Name~CBODu|mg/L" & IIf(.CBOD2Flag, "~CBODu2|mg/L", "") & "~NBODu|mg/L" & IIf(.ToxicFlag, "~TNH3|mg/L", "") & IIf(.Substance.Flag, "~" & .Substance.Name & "|" & .Substance.Units, ""))

                            For I As Integer = 1 To .NumBranches
                                With .Branch(I).Headwater
                                    ' A format such as "~0.00" puts a literal "~" before the
                                    ' number, so each value carries its own separator. For
                                    ' example, CBOD 3.456 gives "~3.46", and a substance value of
                                    ' 0.00123 with "~0.000e00" gives "~1.230e-03". IIf evaluates
                                    ' both branches, so every value is formatted, but only the
                                    ' chosen text is kept.
                                    fgTemp.AddRow(I & "~" & ProjectData.Branch(I).Name & .CBOD.ToString("~0.00") & IIf(ProjectData.CBOD2Flag, .CBOD2.ToString("~0.00"), "") & .NBOD.ToString("~0.00") & IIf(ProjectData.ToxicFlag, .NH3.ToString("~0.00"), "") & IIf(ProjectData.Substance.Flag, .Substance.ToString("~0.000e00"), ""))
                                End With
                            Next I
                            ' Unlike the first two headwater tables, this one has a variable
                            ' column count that follows the three flags.
                            Call Print.AddGridContents("Headwater Water Quality", fgTemp, 0, True)

                            ' Boolean And here is a plain logical and, so the note is added unless
                            ' both the ammonia flag and the arbitrary-substance flag are on. For
                            ' example, ToxicFlag on with Substance off still adds the note.
                            If Not (.ToxicFlag And .Substance.Flag) Then _
                            Call Print.AddGridContents("", "Note:~Off means variable is turned off by user.", 1, 2, 0)

                        ' From here on, each Case only picks a title and the columns. The rows
                        ' themselves come from the shared branch loop after this Select.
                        Case enumReports.StructureInput
                            strTitle = "Model Reach Structure"

                            Show(enumReportVars.ReachNum) = True
                            Show(enumReportVars.ReachName) = True
                            Show(enumReportVars.ReachType) = True
                            Show(enumReportVars.RMile) = True
                            Show(enumReportVars.Elev) = True
                            Show(enumReportVars.SumArea) = True

                        ' Geometry input uses ReachTypeShort rather than ReachType, and lists the
                        ' four Depth columns together with length, elevation change, slope and
                        ' area.
                        Case enumReports.GeometryInput
                            strTitle = "Stream Geometry"

                            Show(enumReportVars.ReachNum) = True
                            Show(enumReportVars.ReachName) = True
                            Show(enumReportVars.ReachTypeShort) = True
                            Show(enumReportVars.Length) = True
                            Show(enumReportVars.DeltaElev) = True
                            Show(enumReportVars.Slope) = True
                            Show(enumReportVars.Area) = True
                            Show(enumReportVars.DepthFixed) = True
                            Show(enumReportVars.DepthCoef) = True
                            Show(enumReportVars.DepthExp) = True
                            Show(enumReportVars.DepthType) = True
                            Show(enumReportVars.DepthUsed) = True

                        ' Flow gets four columns (fixed, factor, type, used). Velocity gets five
                        ' (fixed, coefficient, exponent, type, used).
                        Case enumReports.FlowInput
                            strTitle = "Stream Flow & Velocity"

                            Show(enumReportVars.ReachNum) = True
                            Show(enumReportVars.ReachName) = True
                            Show(enumReportVars.ReachTypeShort) = True
                            Show(enumReportVars.FlowFixed) = True
                            Show(enumReportVars.FlowFactor) = True
                            Show(enumReportVars.FlowType) = True
                            Show(enumReportVars.FlowUsed) = True
                            Show(enumReportVars.VelocityFixed) = True
                            Show(enumReportVars.VelocityCoef) = True
                            Show(enumReportVars.VelocityExp) = True
                            Show(enumReportVars.VelocityType) = True
                            Show(enumReportVars.VelocityUsed) = True

                        ' These are input rates at 20°C. The theta row added later in the footer
                        ' assumes this same column set in id order.
                        Case enumReports.DecayInput
                            strTitle = "Rates: BOD, TNH3, Arbitrary Substance (Base e at 20°C)"

                            Show(enumReportVars.ReachNum) = True
                            Show(enumReportVars.ReachName) = True
                            Show(enumReportVars.ReachType) = True
                            Show(enumReportVars.TempInput) = True
                            Show(enumReportVars.K1dInput) = True
                            ' Optional columns take the project flag directly, so a switched-off
                            ' model component leaves its column out of the table instead of
                            ' filling it with blanks.
                            Show(enumReportVars.KCBOD2Input) = .CBOD2Flag
                            Show(enumReportVars.K3dInput) = True
                            Show(enumReportVars.KNH3Input) = .ToxicFlag
                            Show(enumReportVars.KSubstanceInput) = .Substance.Flag
                        ' In the reaeration input report, the BotFrac and KSOD columns follow the
                        ' SOD switch and the KPR column follows the net P/R switch. The K2 and
                        ' depth columns are always on.
                        Case enumReports.ReaerationInput
                            strTitle = "Rates: Reaeration, SOD, Net P/R (Base e at 20°C)"

                            Show(enumReportVars.ReachNum) = True
                            Show(enumReportVars.ReachName) = True
                            Show(enumReportVars.ReachTypeShort) = True
                            Show(enumReportVars.TempInput) = True
                            Show(enumReportVars.BotFracInput) = .SODFlag 'SOD rate
                            Show(enumReportVars.KSODInput) = .SODFlag 'SOD, 20C
                            Show(enumReportVars.KPRInput) = .NetPRFlag 'NetP/R
                            Show(enumReportVars.K2Fixed) = True
                            Show(enumReportVars.K2Coef) = True
                            Show(enumReportVars.DepthOn) = True
                            Show(enumReportVars.ReaerationEqn) = True
                            Show(enumReportVars.K2Used) = True
                        ' The water quality input report shows the input values per reach. Its
                        ' CBOD2, NH3 and substance columns follow the same three flags as
                        ' elsewhere.
                        Case enumReports.WaterQualityInput
                            strTitle = "Water Quality Input"

                            Show(enumReportVars.ReachNum) = True
                            Show(enumReportVars.ReachName) = True
                            Show(enumReportVars.ReachTypeShort) = True
                            Show(enumReportVars.TempInput) = True
                            Show(enumReportVars.CBODInput) = True
                            Show(enumReportVars.CBOD2Input) = .CBOD2Flag
                            Show(enumReportVars.NBODInput) = True
                            Show(enumReportVars.DoFixed) = True
                            Show(enumReportVars.DoPctSatInput) = True
                            Show(enumReportVars.DoType) = True
                            Show(enumReportVars.DoUsed) = True
                            Show(enumReportVars.pHInput) = True
                            Show(enumReportVars.NH3Input) = .ToxicFlag
                            Show(enumReportVars.SubstanceInput) = .Substance.Flag

                        ' Besides choosing columns, this report and WastewaterRpt are the two
                        ' reports whose reaches are filtered by type in the reach loop below.
                        Case enumReports.IntakesDischargesInput
                            strTitle = "Water Intake & Wastewater Discharge Summary"

                            Show(enumReportVars.ReachNum) = True
                            Show(enumReportVars.ReachName) = True
                            Show(enumReportVars.ReachType) = True
                            Show(enumReportVars.FlowUsedMgd) = True
                            Show(enumReportVars.CBODInput) = True
                            Show(enumReportVars.CBOD2Input) = .CBOD2Flag
                            Show(enumReportVars.NBODInput) = True
                            Show(enumReportVars.DoUsed) = True
                            Show(enumReportVars.NH3Input) = .ToxicFlag
                            Show(enumReportVars.SubstanceInput) = .Substance.Flag

                        ' This report is the union of the columns of the structure, geometry,
                        ' flow, decay, reaeration, water-quality and intake input reports, using
                        ' ReachType instead of ReachTypeShort. Because table order follows the
                        ' ids, the order of these lines has no effect on the layout.
                        Case enumReports.AllDataInput
                            strTitle = "All Input Data"

                            Show(enumReportVars.ReachNum) = True
                            Show(enumReportVars.ReachName) = True
                            Show(enumReportVars.ReachType) = True
                            Show(enumReportVars.TempInput) = True
                            Show(enumReportVars.RMile) = True
                            Show(enumReportVars.Elev) = True
                            Show(enumReportVars.SumArea) = True
                            Show(enumReportVars.Length) = True
                            Show(enumReportVars.DeltaElev) = True
                            Show(enumReportVars.Slope) = True
                            Show(enumReportVars.Area) = True
                            Show(enumReportVars.DepthFixed) = True
                            Show(enumReportVars.DepthCoef) = True
                            Show(enumReportVars.DepthExp) = True
                            Show(enumReportVars.DepthType) = True
                            Show(enumReportVars.DepthUsed) = True
                            Show(enumReportVars.FlowFixed) = True
                            Show(enumReportVars.FlowFactor) = True
                            Show(enumReportVars.FlowType) = True
                            Show(enumReportVars.FlowUsed) = True
                            Show(enumReportVars.VelocityFixed) = True
                            Show(enumReportVars.VelocityCoef) = True
                            Show(enumReportVars.VelocityExp) = True
                            Show(enumReportVars.VelocityType) = True
                            Show(enumReportVars.VelocityUsed) = True
                            Show(enumReportVars.K1dInput) = True
                            Show(enumReportVars.KCBOD2Input) = .CBOD2Flag
                            Show(enumReportVars.K3dInput) = True
                            Show(enumReportVars.KNH3Input) = .ToxicFlag
                            Show(enumReportVars.KSubstanceInput) = .Substance.Flag
                            Show(enumReportVars.BotFracInput) = .SODFlag 'SOD rate
                            Show(enumReportVars.KSODInput) = .SODFlag  'SOD, 20C
                            Show(enumReportVars.KPRInput) = .NetPRFlag 'NetP/R
                            Show(enumReportVars.K2Fixed) = True
                            Show(enumReportVars.K2Coef) = True
                            Show(enumReportVars.DepthOn) = True
                            Show(enumReportVars.ReaerationEqn) = True
                            Show(enumReportVars.K2Used) = True
                            Show(enumReportVars.CBODInput) = True
                            Show(enumReportVars.CBOD2Input) = .CBOD2Flag
                            Show(enumReportVars.NBODInput) = True
                            Show(enumReportVars.DoFixed) = True
                            Show(enumReportVars.DoPctSatInput) = True
                            Show(enumReportVars.DoType) = True
                            Show(enumReportVars.DoUsed) = True
                            Show(enumReportVars.pHInput) = True
                            Show(enumReportVars.NH3Input) = .ToxicFlag
                            Show(enumReportVars.SubstanceInput) = .Substance.Flag
                            Show(enumReportVars.FlowUsedMgd) = True

                        Case enumReports.CalibrationInput
                            strTitle = "Calibration Data"

                            Show(enumReportVars.ReachNum) = True
                            Show(enumReportVars.ReachName) = True
                            Show(enumReportVars.ReachTypeShort) = True
                            ' This loop turns on every id numerically between CalibrationDepth and
                            ' CalibrationpH, so it relies on the order of enumReportVars. The
                            ' three lines after it are set later and therefore override the loop
                            ' for those ids, letting their flags decide.
                            For I As Integer = enumReportVars.CalibrationDepth To enumReportVars.CalibrationpH
                                Show(I) = True
                            Next I
                            Show(enumReportVars.CalibrationCBOD2) = .CBOD2Flag
                            Show(enumReportVars.CalibrationNH3) = .ToxicFlag
                            Show(enumReportVars.CalibrationSubstance) = .Substance.Flag

                        ' The calculated results report shows DO, DoMin and DoMinRMile, plus the
                        ' oxygen-demand columns. CBOD2, NH3 and substance are tied to their flags.
                        Case enumReports.CalculatedReachRpt
                            strTitle = "Calculated Reach Results"

                            Show(enumReportVars.ReachNum) = True
                            Show(enumReportVars.ReachName) = True
                            Show(enumReportVars.ReachTypeShort) = True
                            Show(enumReportVars.DOx) = True
                            Show(enumReportVars.DoMin) = True
                            Show(enumReportVars.DoMinRMile) = True
                            Show(enumReportVars.CBOD) = True
                            Show(enumReportVars.CBOD2) = .CBOD2Flag
                            Show(enumReportVars.NBOD) = True
                            Show(enumReportVars.NH3) = .ToxicFlag
                            Show(enumReportVars.Substance) = .Substance.Flag

                        ' Unlike the intake/discharge input report, this one has no reach-type
                        ' column, and the reach loop keeps only discharge reaches.
                        Case enumReports.WastewaterRpt
                            strTitle = "Wastewater Discharge Summary"

                            Show(enumReportVars.ReachNum) = True
                            Show(enumReportVars.ReachName) = True
                            Show(enumReportVars.FlowUsedMgd) = True
                            Show(enumReportVars.CBODInput) = True
                            Show(enumReportVars.CBOD2Input) = .CBOD2Flag
                            Show(enumReportVars.NBODInput) = True
                            Show(enumReportVars.DoUsed) = True
                            Show(enumReportVars.NH3Input) = .ToxicFlag
                            Show(enumReportVars.SubstanceInput) = .Substance.Flag

                        ' The processed reach data report has no flag-dependent columns, so its
                        ' column set is the same for every project.
                        Case enumReports.ProcessedReachRpt
                            strTitle = "Processed Reach Data"

                            Show(enumReportVars.ReachNum) = True
                            Show(enumReportVars.ReachName) = True
                            Show(enumReportVars.ReachTypeShort) = True
                            Show(enumReportVars.SumFlow) = True
                            Show(enumReportVars.Velocity) = True
                            Show(enumReportVars.Tot) = True
                            Show(enumReportVars.SumTot) = True
                            Show(enumReportVars.Temp) = True
                            Show(enumReportVars.K1d) = True
                            Show(enumReportVars.K3d) = True
                            Show(enumReportVars.K2) = True
                        ' This report shows the rates at each reach's temperature rather than at
                        ' 20°C. The NH3Inhibit and KNH3 columns both follow ToxicFlag.
                        Case enumReports.DecayRatesRpt
                            strTitle = "Rates: BOD, TNH3, Arbitrary Substance (Base e at T °C)"

                            Show(enumReportVars.ReachNum) = True
                            Show(enumReportVars.ReachName) = True
                            Show(enumReportVars.ReachTypeShort) = True
                            Show(enumReportVars.Temp) = True
                            Show(enumReportVars.K1d) = True
                            Show(enumReportVars.KCBOD2) = .CBOD2Flag
                            Show(enumReportVars.K3d) = True
                            Show(enumReportVars.NH3Inhibit) = .ToxicFlag
                            Show(enumReportVars.KNH3) = .ToxicFlag
                            Show(enumReportVars.KSubstance) = .Substance.Flag
                        ' Here Depth and SOD are shown as computed values. KPR follows the net P/R
                        ' flag, and BotFrac, KSOD and SOD follow the SOD flag.
                        Case enumReports.ReaerationRpt
                            strTitle = "Rates: Reaeration, SOD, Net P/R (Base e at T °C)"

                            Show(enumReportVars.ReachNum) = True
                            Show(enumReportVars.ReachName) = True
                            Show(enumReportVars.ReachTypeShort) = True
                            Show(enumReportVars.Temp) = True 'Base theta temperature
                            Show(enumReportVars.KPR) = .NetPRFlag
                            Show(enumReportVars.BotFrac) = .SODFlag
                            Show(enumReportVars.KSOD) = .SODFlag
                            Show(enumReportVars.Depth) = True
                            Show(enumReportVars.SOD) = .SODFlag
                            Show(enumReportVars.ReaerationEqn) = True
                            Show(enumReportVars.K2) = True
                        ' The ammonia columns here are always on and do not follow ToxicFlag,
                        ' unlike the NH3 column in other reports.
                        Case enumReports.AmmoniaRpt
                            strTitle = "Ammonia Toxicity Results"

                            Show(enumReportVars.ReachNum) = True
                            Show(enumReportVars.ReachName) = True
                            Show(enumReportVars.ReachTypeShort) = True
                            Show(enumReportVars.Temp) = True
                            Show(enumReportVars.pH) = True
                            Show(enumReportVars.NH3) = True
                            Show(enumReportVars.CCC_Present) = True
                            Show(enumReportVars.CCC_Absent) = True
                            Show(enumReportVars.CMC_Present) = True
                            Show(enumReportVars.CMC_Absent) = True
                            Show(enumReportVars.NH3Violation) = True
                        ' The DO summary report has a DO standard column whose id is chosen below.
                        ' The violation column is always on.
                        Case enumReports.DoSummaryRpt
                            strTitle = "Dissolved Oxygen Summary"

                            Show(enumReportVars.ReachNum) = True
                            Show(enumReportVars.ReachName) = True
                            Show(enumReportVars.ReachTypeShort) = True
                            Show(enumReportVars.DOx) = True
                            Show(enumReportVars.DoDef) = True
                            Show(enumReportVars.DoMin) = True
                            Show(enumReportVars.DoMinRMile) = True
                            Show(enumReportVars.DoSat) = True
                            Show(enumReportVars.DoPctSat) = True
                            ' Exactly one DO standard column is switched on: DoStdNatural when the
                            ' standard type is doNatural, otherwise DoStd.
                            If .DOStd.Type = enumDOStd.doNatural Then Show(enumReportVars.DoStdNatural) = True Else Show(enumReportVars.DoStd) = True
                            Show(enumReportVars.DoViolation) = True

                        ' This legacy id uses the full ReachType column and adds RMile, Depth and
                        ' Width, which the newer GeometryInput report does not show.
                        Case enumReports.Geometry 'Legacy (pre-1.3) report
                            strTitle = "Stream Geometry"

                            Show(enumReportVars.ReachNum) = True
                            Show(enumReportVars.ReachName) = True
                            Show(enumReportVars.ReachType) = True
                            Show(enumReportVars.RMile) = True
                            Show(enumReportVars.Depth) = True
                            Show(enumReportVars.Width) = True
                            Show(enumReportVars.Area) = True
                            Show(enumReportVars.SumArea) = True
                            Show(enumReportVars.Slope) = True
                        ' This legacy id and the ones below without a title line reuse the newer
                        ' column sets with ReachType, and sometimes RMile, but give their tables
                        ' an empty title.
                        Case enumReports.Hydraulics 'Legacy (pre-1.3) report
                            Show(enumReportVars.ReachNum) = True
                            Show(enumReportVars.ReachName) = True
                            Show(enumReportVars.ReachType) = True
                            Show(enumReportVars.RMile) = True
                            Show(enumReportVars.SumFlow) = True
                            Show(enumReportVars.Velocity) = True
                            Show(enumReportVars.Tot) = True
                            Show(enumReportVars.SumTot) = True
                        Case enumReports.WaterQuality 'Legacy (pre-1.3) report
                            Show(enumReportVars.ReachNum) = True
                            Show(enumReportVars.ReachName) = True
                            Show(enumReportVars.ReachType) = True
                            Show(enumReportVars.RMile) = True
                            Show(enumReportVars.Temp) = True
                            Show(enumReportVars.DOx) = True
                            Show(enumReportVars.CBOD) = True
                            Show(enumReportVars.CBOD2) = .CBOD2Flag
                            Show(enumReportVars.NBOD) = True
                            Show(enumReportVars.NH3) = .ToxicFlag
                            Show(enumReportVars.Substance) = .Substance.Flag

                        ' This legacy id has the same columns as DoSummaryRpt except that it uses
                        ' ReachType instead of ReachTypeShort and adds RMile. The same DO standard
                        ' choice applies.
                        Case enumReports.DoSummary 'Legacy (1.3) report
                            Show(enumReportVars.ReachNum) = True
                            Show(enumReportVars.ReachName) = True
                            Show(enumReportVars.ReachType) = True
                            Show(enumReportVars.RMile) = True
                            Show(enumReportVars.DOx) = True
                            Show(enumReportVars.DoDef) = True
                            Show(enumReportVars.DoMin) = True
                            Show(enumReportVars.DoMinRMile) = True
                            Show(enumReportVars.DoSat) = True
                            Show(enumReportVars.DoPctSat) = True
                            If .DOStd.Type = enumDOStd.doNatural Then Show(enumReportVars.DoStdNatural) = True Else Show(enumReportVars.DoStd) = True
                            Show(enumReportVars.DoViolation) = True
                        Case enumReports.DecayRates
                            Show(enumReportVars.ReachNum) = True
                            Show(enumReportVars.ReachName) = True
                            Show(enumReportVars.ReachType) = True
                            Show(enumReportVars.Temp) = True 'Base theta temperature
                            Show(enumReportVars.K1d) = True
                            Show(enumReportVars.KCBOD2) = .CBOD2Flag
                            Show(enumReportVars.K3d) = True
                            Show(enumReportVars.NH3Inhibit) = .ToxicFlag
                            Show(enumReportVars.KNH3) = .ToxicFlag
                            Show(enumReportVars.KSubstance) = .Substance.Flag
                        ' This legacy id has the same columns as ReaerationRpt minus Depth, and
                        ' uses ReachType instead of ReachTypeShort.
                        Case enumReports.Reaeration
                            Show(enumReportVars.ReachNum) = True
                            Show(enumReportVars.ReachName) = True
                            Show(enumReportVars.ReachType) = True
                            Show(enumReportVars.Temp) = True 'Base theta temperature
                            Show(enumReportVars.ReaerationEqn) = True
                            Show(enumReportVars.K2) = True
                            Show(enumReportVars.KSOD) = .SODFlag
                            Show(enumReportVars.SOD) = .SODFlag
                            Show(enumReportVars.BotFrac) = .SODFlag
                            Show(enumReportVars.KPR) = .NetPRFlag
                        ' This legacy ammonia report has the same columns as AmmoniaRpt with
                        ' ReachType. The NH3 and pH lines being in a different order does not
                        ' change the layout.
                        Case enumReports.Ammonia
                            Show(enumReportVars.ReachNum) = True
                            Show(enumReportVars.ReachName) = True
                            Show(enumReportVars.ReachType) = True
                            Show(enumReportVars.Temp) = True
                            Show(enumReportVars.NH3) = True
                            Show(enumReportVars.pH) = True
                            Show(enumReportVars.CCC_Present) = True
                            Show(enumReportVars.CCC_Absent) = True
                            Show(enumReportVars.CMC_Present) = True
                            Show(enumReportVars.CMC_Absent) = True
                            Show(enumReportVars.NH3Violation) = True
                        ' Only the CBOD2 deficit column follows a flag here. The SOD and net P/R
                        ' deficit columns are on even when SODFlag or NetPRFlag is off.
                        Case enumReports.DoDefPart
                            strTitle = "Dissolved Oxygen Deficit Partition"

                            Show(enumReportVars.ReachNum) = True
                            Show(enumReportVars.ReachName) = True
                            Show(enumReportVars.ReachType) = True
                            Show(enumReportVars.DOx) = True
                            Show(enumReportVars.DoSat) = True
                            Show(enumReportVars.DoDef) = True
                            Show(enumReportVars.DoDefCBOD) = True
                            Show(enumReportVars.DoDefCBOD2) = .CBOD2Flag
                            Show(enumReportVars.DoDefNBOD) = True
                            Show(enumReportVars.DoDefReaeration) = True
                            Show(enumReportVars.DoDefSOD) = True
                            Show(enumReportVars.DoDefNetPR) = True

                        Case enumReports.Custom
                            strTitle = "Custom Table"

                            ' Only ids inside the two listed ranges are read from settings, and
                            ' all other ids stay False, so they can never appear in a custom
                            ' table. The ranges rely on the numeric order of enumReportVars.
                            For I As Integer = 0 To Show.Length - 1
                                Select Case I
                                    Case enumReportVars.ReachNum To enumReportVars.ComputedDO14, enumReportVars.CBODu To enumReportVars.ToxLimit
                                        ' Each choice is stored under the heading text from
                                        ' GetReportHdg, so renaming a heading makes older saved
                                        ' choices fall back to "True", as the list shows. The
                                        ' stored string is converted to Boolean on assignment.
                                        Show(I) = GetSetting("DOSAG", "CustomReportVars", GetReportHdg(I), "True")
                                End Select
                            Next I

                    End Select

                    ' strHeading is reused below as scratch text, first for the heading line and
                    ' then for each data row.
                    Dim strHeading As String
                    ' The general and branch reports wrote their tables above, so they skip this
                    ' whole path, including fgDest, the branch loop and the footers.
                    If Not ItemIn(NextReport, New Object() {enumReports.GeneralInput, enumReports.BranchInput}) Then
                        strHeading = ""
                        Dim NumShown As Integer
                        ' The heading line lists the GetReportHdg text of every shown id in
                        ' ascending order, joined by "~". For example, with ids 0, 1 and 5 on, it
                        ' holds three headings separated by two "~".
                        For I As Integer = 0 To Show.Length - 1
                            If Show(I) Then
                                strHeading &= IIf(strHeading = "", "", "~") & GetReportHdg(I)
                                NumShown += 1
                            End If
                        Next

                        ' At least two columns must be on. Every report above except Custom
                        ' turns on ids 0 and 1, so Custom is the one this check can stop.
                        ' On stopping, fgDest loses all its columns and
                        ' the print form is dropped. Reports already gathered from earlier entries
                        ' in arReportNum are then not printed either.
                        If NumShown <= 1 Then
                            Call ErrorMsg("You must select one or more variables on the Computed Results tab, Custom Table category, in order to display the custom table.", Nothing)
                            fgDest.Clear()
                            fgDest.Cols.Count = 0
                            If Print IsNot Nothing Then
                                Print.Close()
                                Print.Dispose()
                                Print = Nothing
                            End If
                            Exit Sub
                        End If

                        ' The headings are set before any row is added. Every row built below
                        ' therefore has one cell per heading, in the same id order.
                        If strHeading <> "" Then fgDest.SetHeadings(strHeading)

                        ' Branches are numbered 1 to NumBranches. A ThisBranch of 0 selects every
                        ' branch, any other value selects only that branch, and a value outside
                        ' that range adds no rows.
                        For B As Integer = 1 To .NumBranches
                            If ThisBranch = 0 Or ThisBranch = B Then
                                ' PrintedBranchHeader lets the two-row branch title (a blank row,
                                ' then the branch line) be written at most once per branch.
                                Dim PrintedBranchHeader As Boolean = False
                                ' R starts at the branch's upstream reach, and each pass of the J
                                ' loop moves it to .DSReach. The walk therefore covers NumReaches
                                ' links of that chain.
                                Dim R As Integer = .Branch(B).USReach

                                Select Case NextReport
                                    ' For these four input reports, a headwater row from
                                    ' GetReportHW comes first, right under the branch title and
                                    ' before any reach row.
                                    Case enumReports.GeometryInput,
                                         enumReports.FlowInput,
                                         enumReports.WaterQualityInput,
                                         enumReports.AllDataInput
                                        If Not PrintedBranchHeader Then
                                            'Header for the branch data
                                            With ProjectData.Branch(B)
                                                fgDest.AddRow("")
                                                ' The leading "~" leaves the first cell empty so the
                                                ' text sits in the second column. For example,
                                                ' branch 2 named "North Fork" gives "~_Branch 2:
                                                ' North Fork".
                                                fgDest.AddRow(String.Format("~_Branch {0}:  {1}", B, .Name))
                                                PrintedBranchHeader = True
                                            End With
                                        End If

                                        strHeading = ""
                                        For I As Integer = 0 To Show.Length - 1
                                            If Show(I) Then
                                                Dim Data As String = GetReportHW(I, B)
                                                ' Cells equal to Dashes are blanked only in
                                                ' screen-only builds (outputNone). Printed tables
                                                ' keep the dashes.
                                                If Data = Dashes And Output = enumOutput.outputNone Then Data = ""
                                                strHeading &= IIf(strHeading = "", "", "~") & Data
                                            End If
                                        Next
                                        If strHeading <> "" Then fgDest.AddRow(strHeading)
                                End Select

                                For J As Integer = 1 To .Branch(B).NumReaches
                                    ' Rates are recalculated for each reach, with arguments 1 and
                                    ' 2, before its cells are read. This happens even for reaches
                                    ' that the filter below leaves out.
                                    Call CalcRates(R, 1)
                                    Call CalcRates(R, 2)

                                    With .Reach(R)
                                        Dim doPrint As Boolean = True
                                        ' Only the two intake/discharge reports filter reaches.
                                        ' IntakesDischargesInput keeps intake and discharge
                                        ' reaches, WastewaterRpt keeps only discharges, and every
                                        ' other report lists every reach.
                                        Select Case NextReport
                                            Case enumReports.IntakesDischargesInput
                                                doPrint = (.Type = enumReachType.rtIntake Or .Type = enumReachType.rtDischarge)
                                            Case enumReports.WastewaterRpt
                                                doPrint = (.Type = enumReachType.rtDischarge)
                                        End Select

                                        If doPrint Then
                                            ' The title is written lazily here, so under a reach
                                            ' filter a branch with no matching reach gets neither
                                            ' a title nor rows. For example, a branch of three
                                            ' plain reaches is absent from the wastewater table.
                                            If Not PrintedBranchHeader Then
                                                With ProjectData.Branch(B)
                                                    fgDest.AddRow("")
                                                    fgDest.AddRow(String.Format("~_Branch {0}:  {1}", B, .Name))
                                                    PrintedBranchHeader = True
                                                End With
                                            End If

                                        'Detail lines:
                                            strHeading = ""
                                            For I As Integer = 0 To Show.Length - 1
                                                If Show(I) Then
                                                    ' Reach rows pass the reach number with 0 as the
                                                    ' last argument. The end-of-branch row further down
                                                    ' does the reverse.
                                                    Dim Data As String = GetReportVar(I, R, 0)
                                                    If Data = Dashes And Output = enumOutput.outputNone Then Data = ""
                                                    strHeading &= IIf(strHeading = "", "", "~") & Data

                                                End If
                                            Next
                                            If strHeading <> "" Then fgDest.AddRow(strHeading)
                                        End If

                                        ' The advance to the next reach sits outside the doPrint
                                        ' test, so reaches that are filtered out still move the
                                        ' walk forward.
                                        R = .DSReach
                                    End With
                                Next J

                                ' An end-of-branch row is added for these reports. AmmoniaRpt To
                                ' Custom is a numeric range of enumReports, so any report id whose
                                ' value lies between them is included too.
                                Select Case NextReport
                                    Case enumReports.StructureInput,
                                         enumReports.GeometryInput,
                                         enumReports.FlowInput,
                                         enumReports.AllDataInput,
                                         enumReports.CalculatedReachRpt,
                                         enumReports.ProcessedReachRpt,
                                         enumReports.AmmoniaRpt To enumReports.Custom
                                        With .Branch(B)

                                            'Reaeration calculations and Structure input require a point AFTER the mouth of the last reach:
                                            'Some cell entries are already blank, if in the row for IOD.  Others are blank by design, when
                                            '"Upstream Reach" and "Dam Influences" should not be printed.  The others (river mile and elevation) produce
                                            'the wrong results if reaches are listed.

                                            If R = EOM Then R = 0

                                            strHeading = ""
                                            For I As Integer = 0 To Show.Length - 1
                                                If Show(I) Then
                                                    ' This row asks GetReportVar for reach 0 with the
                                                    ' branch number as the last argument, the reverse of
                                                    ' the reach rows above.
                                                    Dim Data As String = GetReportVar(I, 0, B)
                                                    If Data = Dashes And Output = enumOutput.outputNone Then Data = ""
                                                    strHeading &= IIf(strHeading = "", "", "~") & Data
                                                End If
                                            Next
                                            If strHeading <> "" Then fgDest.AddRow(strHeading)
                                        End With
                                End Select

                            End If
                        Next B

                        ' The whole of fgDest goes to the print form under strTitle. The last
                        ' argument is True when the list holds more than one report.
                        If Output <> enumOutput.outputNone Then _
                            Call Print.AddGridContents(strTitle, fgDest, 0, arReportNum.Length > 1)

                        'Write to Print Grid, from fgDest:
                        'Add footer:  From notes at bottom of screen, or a short note:
                        If Output <> enumOutput.outputNone And PrintFooter Then

                            ' Footer material needs printed output and the Print Footer setting.
                            ' The symbol row that follows is skipped for the two intake/discharge
                            ' reports.
                            If Not ItemIn(NextReport, New Object() {enumReports.IntakesDischargesInput, enumReports.WastewaterRpt}) Then
                                'Print Squares and Notes line:

                                strHeading = ""
                                Dim Items As Integer = 0
                                ' GetReportSF gives one text per shown column, in the same id
                                ' order as the headings. Items counts those columns and is passed
                                ' as the column count.
                                For I As Integer = 0 To Show.Length - 1
                                    If Show(I) Then
                                        strHeading &= IIf(strHeading = "", "", "~") & GetReportSF(I)
                                        Items += 1
                                    End If
                                Next

                                ' The symbol row is added only when at least one column has text;
                                ' a string of nothing but "~" means every column's text was empty.
                                If strHeading.Replace("~", "") <> "" Then
                                    Call Print.AddGridContents("", strHeading, 1, Items, 0)
                                End If

                                'Change last nonzero peice of text BELOW the screen into a square:
                                With Print.fgPrint
                                    ' Each cell of the print grid's last row takes the style of
                                    ' the cell five rows above it (Rows.Count - 6 against
                                    ' Rows.Count - 1). This runs whether or not the symbol row was
                                    ' just added.
                                    For J As Integer = 0 To .Cols.Count - 1
                                        Dim CellRange As C1.Win.FlexGrid.CellRange = .GetCellRange(.Rows.Count - 6, J)
                                        Dim Style As CellStyle = CellRange.Style
                                        .SetCellStyle(.Rows.Count - 1, J, Style)
                                    Next J
                                End With

                            End If

                            ' Theta rows are lined up under the table's columns with "- - -"
                            ' filler cells. "Theta" and "Rate Thetas" take the first two cells.
                            With .Theta
                                'Print theta data here:
                                Select Case NextReport
                                    ' The row assumes DecayInput's columns run reach number, name,
                                    ' type and input temperature, then the rates, so two fillers
                                    ' come before K1d. The optional thetas appear under the same
                                    ' flags that switch their rate columns on.
                                    Case enumReports.DecayInput
                                        'Decay Rates

                                        Call Print.AddGridContents("", "Theta" & "~" & "Rate Thetas" & "~" & "- - -~- - -" & .K1d.ToString("~0.000") & IIf(ProjectData.CBOD2Flag, .Kcbod2.ToString("~0.000"), "") & .K3d.ToString("~0.000") & IIf(ProjectData.ToxicFlag, .Knh3.ToString("~0.000"), "") & IIf(ProjectData.Substance.Flag, .Ksubstance.ToString("~0.000"), ""), 1, 8, 0)
                                    Case enumReports.DecayRatesRpt
                                        ' The ammonia theta has an extra filler ("~- - -~0.000")
                                        ' for the NH3Inhibit column, which is on whenever the
                                        ' ammonia rate column is. The column count passed is 9
                                        ' rather than 8.
                                        Call Print.AddGridContents("", "Theta" & "~" & "Rate Thetas" & "~" & "- - -~- - -" & .K1d.ToString("~0.000") & IIf(ProjectData.CBOD2Flag, .Kcbod2.ToString("~0.000"), "") & .K3d.ToString("~0.000") & IIf(ProjectData.ToxicFlag, .Knh3.ToString("~- - -~0.000"), "") & IIf(ProjectData.Substance.Flag, .Ksubstance.ToString("~0.000"), ""), 1, 9, 0)
                                    Case enumReports.ReaerationInput

                                        ' K2 sits under Reaeration Used, after a Dashes cell for
                                        ' the coefficient; a Dashes cell for Depth On/Off comes
                                        ' before the SOD and net P/R thetas, as their columns do.
                                        Call Print.AddGridContents("", "Theta" & "~" & "Rate Thetas" & "~- - -~- - -~- - -~- - -" & "~" & Dashes & .K2.ToString("~0.000") & "~" & Dashes & IIf(ProjectData.SODFlag, .Ksod.ToString("~0.000") & "~- - -", "") & IIf(ProjectData.NetPRFlag, .Kpr.ToString("~0.000"), ""), 1, 11, 0)
                                    ' Unlike the input version, K2 follows the four fillers
                                    ' directly, with no Dashes cells. When SOD is on, two fillers
                                    ' follow the SOD theta. The count passed is 10.
                                    Case enumReports.ReaerationRpt
                                        Call Print.AddGridContents("", "Theta" & "~" & "Rate Thetas" & "~- - -~- - -~- - -~- - -" & .K2.ToString("~0.000") & IIf(ProjectData.SODFlag, .Ksod.ToString("~0.000") & "~- - -~- - -", "") & IIf(ProjectData.NetPRFlag, .Kpr.ToString("~0.000"), ""), 1, 10, 0)
                                End Select
                            End With

                            'Change last nonzero peice of text BELOW the screen into a square:
                            Select Case NextReport
                                ' For the four rate reports, the last print row takes the styles
                                ' of the row nine above it (Rows.Count - 10).
                                Case enumReports.DecayRatesRpt, enumReports.ReaerationRpt,
                                enumReports.DecayInput, enumReports.ReaerationInput
                                    With Print.fgPrint
                                        For J As Integer = 0 To .Cols.Count - 1
                                            Dim CellRange As C1.Win.FlexGrid.CellRange = .GetCellRange(.Rows.Count - 10, J)
                                            Dim Style As CellStyle = CellRange.Style
                                            .SetCellStyle(.Rows.Count - 1, J, Style)
                                        Next J
                                    End With

                            End Select

                            'Check if Off column was shown in the report:
                            Dim HasOff As Boolean = False
                            ' HasOff is set when any cell in column 1 onward of this report's
                            ' table is exactly "Off" (case-sensitive, full match). Earlier
                            ' reports in the same job are not searched. Column 0 is not searched.
                            With fgDest
                                For J As Integer = 1 To .Cols.Count - 1
                                    If .FindRow("Off", 0, J, True, True, False) <> -1 Then _
                                    HasOff = True
                                Next J
                            End With

                            ' The notes depend on the report and on HasOff. As in the other texts,
                            ' "|" ends a row and the third argument counts the rows.
                            Select Case NextReport
                                Case enumReports.StructureInput
                                    'Note for River Mile and elevations:
                                    Call Print.AddGridContents("", "Note:~River miles and elevations represent 'Head-of-reach' values.", 1, 6, 0)

                                Case enumReports.GeometryInput
                                    'Notes for Average Depth and Wetted Width as of 10/18/2022
                                    If HasOff Then
                                        Call Print.AddGridContents("", "Note:~Off means depth was turned off by user for this branch.", 1, 6, 0)
                                    End If

                                Case enumReports.IntakesDischargesInput, enumReports.WastewaterRpt
                                    ' Both intake/discharge reports get the IOD note. The Off line
                                    ' is appended only when HasOff is set.
                                    Call Print.AddGridContents("", "Notes:~Discharge DO less than zero will become IOD mg/L.|" & IIf(HasOff, "~Off means variable is turned off by user.", ""), 2, 6, 0)

                                Case enumReports.Geometry  'Legacy (pre-1.3) report
                                    'Notes for Average Depth and Wetted Width as of 10/18/2022
                                    If HasOff Then
                                        Call Print.AddGridContents("", "Note:~Off means width cannot be calculated because depth was turned off by user for this branch.", 1, 6, 0)
                                    End If

                                Case enumReports.Hydraulics  'Legacy (pre-1.3) report
                                    Call Print.AddGridContents("", "Note:~Cumulative flow represents inflow to 'Head of Reach'.", 1, 6, 0)

                                Case enumReports.ProcessedReachRpt
                                    ' Three fixed rows, matching the count of 3.
                                    Call Print.AddGridContents("", "Note:~Cumulative flow represents inflow to 'Head of Reach'.|~EOM and EOB travel time is cumulative for that branch only.|~Rates are base e at T °C", 3, 6, 0)

                                Case enumReports.WaterQualityInput, enumReports.WaterQuality 'Legacy report

                                    ' The TNH3 row and the Off row are included only under
                                    ' ToxicFlag and HasOff. The saturation equation name and the
                                    ' elevation on/off text are read from the project when the
                                    ' note is built.
                                    Call Print.AddGridContents("", "Notes:" & IIf(.ToxicFlag, "~TNH3 is independent of and has no effect on DO.|", "") & "~pH is set by user, only used for ammonia toxicity calculations.|" & "~All results (except Min DO) represent 'Head of Reach' values.|" & IIf(HasOff, "~Off means variable is turned off by user.|", "") & "~DO Saturation is based on the " & DOSatEqnDesc(.DOSatEqn) & " equation.|" & "~Elevation correction for DO Saturation has been turned " & OnOff(.DOElevFlag) & ".", 6, 6, 0)

                                Case enumReports.CalculatedReachRpt
                                    Call Print.AddGridContents("", "Notes:" & IIf(.ToxicFlag, "~TNH3 is independent of and has no effect on DO.|", "") & "~All results (except Min DO) represent 'Head of Reach' values.|" & IIf(HasOff, "~Off means variable is turned off by user.|", ""), 3, 6, 0)

                                Case enumReports.DoSummaryRpt, enumReports.DoSummary
                                    ' For a natural DO standard, a row shows NaturalMult as a
                                    ' percent; for example, 0.9 becomes "90%". The notes end with
                                    ' the user's DO standard comment.
                                    Call Print.AddGridContents("", "Notes:~All results represent 'Head of Reach' values.|~DO Saturation is based on the " & DOSatEqnDesc(.DOSatEqn) & " equation.|~Elevation correction for DO Saturation has been turned " & OnOff(.DOElevFlag) & ".|~The DO standard type is " & DOStdDesc(.DOStd.Type) & ".|" & IIf(.DOStd.Type = enumDOStd.doNatural, "~DO standard based on " & CStr(.DOStd.NaturalMult * 100) & "% of natural DO.|", "") & "~DO Standard Comment: " & .DOStd.Notes, 6, 6, 0)

                                Case enumReports.DecayInput, enumReports.DecayRatesRpt, enumReports.DecayRates
                                    ' The decay notes are added only when ammonia is on, Off cells
                                    ' were found or inhibition is on. When added, their last line
                                    ' states whether NBOD rates are inhibited.
                                    If .ToxicFlag Or HasOff Or .NH3InhibitFlag Then
                                        Call Print.AddGridContents("", "Notes:" & IIf(.ToxicFlag, "~TNH3 is independent of and has no effect on DO.|", "") & IIf(HasOff, "~Off means variable is turned off by user.|", "") & "~" & IIf(.NH3InhibitFlag, "Nitrification Inhibition now turned ON thus NBOD decay rates will be multiplied by the factor shown.", "Nitrification Inhibition now turned OFF thus NBOD rates are NOT inhibited in the calculations."), 3, 10, 0)
                                    End If

                                Case enumReports.ReaerationInput
                                    ' With neither Off cells nor net P/R, the reaeration input
                                    ' report gets no notes at all.
                                    If HasOff Or .NetPRFlag Then
                                        Call Print.AddGridContents("", "Notes:" & IIf(HasOff, "~Off means variable is turned off by user.|", "") & IIf(.NetPRFlag, "~If photosynthesis > respiration, then Net P/R is (+).", ""), 2, 6, 0)
                                    End If

                                Case enumReports.ReaerationRpt, enumReports.Reaeration
                                    ' The row count is 3 with the Off line and 2 without it,
                                    ' matching the rows in the text.
                                    Call Print.AddGridContents("", "Notes:~If photosynthesis > respiration, then Net P/R is (+).|" & IIf(HasOff, "~Off means variable is turned off by user.|", "") & "~Reach SOD = SOD rate divided by depth in meters.", IIf(HasOff, 3, 2), 6, 0)
                                Case enumReports.AmmoniaRpt, enumReports.Ammonia
                                    ' The first row holds only "Notes:", so the count is 8 without
                                    ' the Off line and 9 with it.
                                    Call Print.AddGridContents("", "Notes:|~All results represent 'Head of Reach' values.|" & IIf(HasOff, "~Off means variable is turned off by user.|", "") & "~Maximum allowable instream total ammonia concentrations based on national criterion for ammonia in fresh water.|" & "~Ref: 1999 Update of Ambient Water Quality Criteria for Ammonia, USEPA,  EPA-822-R-99-014,  December 1999|" & "~CCC Present = Chronic Criterion when fish early life stages are present|" & "~CCC Absent = Chronic Criterion when fish early life stages are absent|" & "~CMC Present: Acute Criterion when Salmonid species are present|" & "~CMC Absent: Acute Criterion when Salmonid species are absent", IIf(HasOff, 9, 8), 6, 0)
                                Case enumReports.Custom
                                    ' The Custom notes follow the same pattern: 3 rows with the
                                    ' Off line, 2 without.
                                    Call Print.AddGridContents("", "Note:|" & IIf(HasOff, "~Off means variable is turned off by user.|", "") & "~All results represent 'Head of Reach' values.", IIf(HasOff, 3, 2), 6, 0)
                            End Select
                        End If
                    End If 'Report is not General Input nor Branch Input
                End With
            Next NextReport

            'move to the 1,1 (fixed) cell:
            fgDest.Row = 1
            fgDest.Col = 1

            If Output <> enumOutput.outputNone Then
                ' A closing line with the project file name and ThisProject's project name is
                ' added once, after every report and before printing.
                Call Print.AddGridContents("", "Filename: " & FileName & "; Model Version: " & ThisProject.ProjectData.Name, 1, 8, 0)

                ' The form prints in the requested Output mode and is then closed and disposed.
                ' Print is cleared so the error path does not dispose it a second time.
                Call Print.Print(Output)
                Print.Close()
                Print.Dispose()
                Print = Nothing
            End If
        Catch ex As Exception
            ' Any failure is reported through ErrorMsg and the method returns normally, so the
            ' caller never sees the exception. A print form already made is disposed.
            Call ErrorMsg("", ex)
            If Print IsNot Nothing Then Print.Dispose()
        End Try

    End Sub


End Class
