' Writes the project's model data to an already opened file number as labelled text records,
' section by section: header and descriptions, global flags and equation choices, theta values,
' system counts, then the branch, headwater, dam and reach tables. In the full format it then adds
' the calibration, DO standard and error-bound tables. When Version2 is set, it leaves out the
' fields the Version 2 layout lacks: comments, report headings, CBOD2 columns, the Dobbins
' coefficient and that whole trailing block. Progress goes through WriteProgress after each branch
' and reach row, and a False answer from it stops the save. Success records the file name and
' clears the modified flag; any exception shows an error, closes the file number and returns
' False.
Imports C1.C1Excel
Imports C1.Util.Win
Imports C1.Win.FlexGrid
Imports C1.Win.FlexGrid.Imports
Imports C1.Win.FlexGrid.Resizing
Imports System.Windows.Forms.DateTimePicker
Imports SolleMex.clsProject
Imports SolleMex.clsProject.enumDOSatMethod
Imports SolleMex.clsProject.enumExpType
Imports SolleMex.clsProject.enumFlowSwitch
Imports SolleMex.clsProject.enumInputSwitch
Imports SolleMex.clsProject.enumPoolRiffleFactor
Imports SolleMex.clsProject.enumPoolRiffleType
Imports SolleMex.clsProject.enumPROption
Imports SolleMex.clsProject.enumSkipFlag
Imports SolleMex.clsProject.enumSubstance
Imports SolleMex.clsProject.enumVelocityCoefSwitch
Imports SolleMex.clsProject.enumEquations
Imports SolleMex.clsProject.enumInputType
Imports SolleMex.clsProject.enumSOD
Imports System.Runtime.InteropServices
Imports System.ComponentModel

Partial Friend Class clsProject

    ' *******************************************************
    ' * Function WriteModelData() As Boolean
    ' *    returns 'True' if successful; 'false' if failed
    ' *******************************************************
    Friend Function WriteModelData(ByVal fil As Integer, Optional ByVal Version2 As Boolean = False) As Boolean
        Try
            With ProjectData
                Dim i As Integer
                Dim nRow As Integer = 0
                ' The first call passes the total number of rows the loops below will count: three
                ' passes over the branches, six over the reaches, and two over reaches 0 to
                ' NumReaches. For example, 2 branches and 5 reaches give 6 + 30 + 12 = 48. In
                ' Version2 the last two passes are skipped, so only 36 of those rows are reached.
                ' The return value of this first call is ignored.
                WriteProgress(nRow, .NumBranches * 3 + .NumReaches * 6 + (.NumReaches + 1) * 2)
                WriteHeader(fil, True, Version2)
                For i = 0 To 3
                    ' Embedded double quotes become two apostrophes, so a text value cannot end
                    ' its quoted string field early when it is written out.
                    WriteLine(fil, .Description(i).Replace("""", "''"))
                Next
                If Not Version2 Then
                    WriteLine(fil, .Comments.Replace("""", "''"))
                    For i = 0 To 3
                        WriteLine(fil, .ReportHeading(i).Replace("""", "''"))
                    Next
                    ' Int turns the Boolean into a number, -1 for True and 0 for False in VB, so
                    ' every flag written this way is stored as -1 or 0.
                    WriteLine(fil, Int(.ReportHeadingLinked), " = Report header linked flag")
                End If
                WriteLine(fil, "")
                ' Choose is 1-based, so DOSatEqn = 1 labels the traditional ASCE equation and 2
                ' labels the Standard Methods one.
                WriteLine(fil, .DOSatEqn, " = " & Choose(.DOSatEqn, "TRADITIONAL ASCE", "New STANDARD METHODS") & " equation used for DO Saturation")
                WriteLine(fil, "")
                ' The DO standard type is zero-based, so 1 is added before Choose: type 0 reads
                ' "No Particular" and type 3 reads "Code Defined".
                WriteLine(fil, .DOStd.Type, " = " & Choose(.DOStd.Type + 1, "No Particular", "Fixed Minimum", "User Specified", "Code Defined") & " DO Standard Selected")
                WriteLine(fil, .DOStd.MinDO, " = Current Minimum DO")
                WriteLine(fil, "")
                WriteLine(fil, Int(.DOStd.SpecialFlag), " = Special DO Std Code " & IIf(.DOStd.SpecialFlag, "IS", "is NOT") & " available.")
                WriteLine(fil, "")
                WriteLine(fil, Int(.ToxicFlag), " = Ammonia Toxicity Calculation " & IIf(.ToxicFlag, "WILL", "will NOT") & " be made.")
                WriteLine(fil, "")
                If Not Version2 Then
                    WriteLine(fil, Int(.CBOD2Flag), " = CBOD2 " & IIf(.CBOD2Flag, "WILL", "will NOT") & " be used.")
                End If
                ' The NH3 usage line repeats the ammonia toxicity flag, and the next line always
                ' writes the fixed name TNH3 with units mg/L.
                WriteLine(fil, Int(.ToxicFlag), " = NH3 " & IIf(.ToxicFlag, "WILL", "will NOT") & " be used.")
                WriteLine(fil, "TNH3", "mg/L", " = Name and Units")
                WriteLine(fil, "")
                With .Substance
                    WriteLine(fil, Int(.Flag), " = Arbitrary Substance, " & .Name.Replace("""", "''") & ", " & IIf(.Flag, "WILL", "will NOT") & " be used.")
                    WriteLine(fil, .Name.Replace("""", "''"), .Units.Replace("""", "''"), " = Name and Units")
                End With
                WriteLine(fil, "")
                WriteLine(fil, Int(.SODFlag), " = SOD " & IIf(.SODFlag, "WILL", "will NOT") & " be used.")
                WriteLine(fil, "")
                WriteLine(fil, Int(.NetPRFlag), " = net P/R " & IIf(.NetPRFlag, "WILL", "will NOT") & " be used.")
                WriteLine(fil, "")
                WriteLine(fil, Int(.NH3InhibitFlag), " = Nitrification " & IIf(.NH3InhibitFlag, "IS", "is NOT") & " inhibited.")
                WriteLine(fil, "")
                ' The stored input type is written as a number; the label says "WILL" only when it
                ' equals itCalc.
                WriteLine(fil, Int(.VelocityCoefType), " = Velocity coefficient " & IIf(.VelocityCoefType = enumInputType.itCalc, "WILL", "will NOT") & " be calculated (Georgia MPM Formula.).")
                WriteLine(fil, .PoolRiffleType, " = EXPONENT type:  " & PoolRiffleDesc(.PoolRiffleType))
                ' The exponent value depends on the pool/riffle type: type 1 writes 0.28, type 2
                ' writes 0.2, and type 3 writes the project's own VelocityExponent.
                WriteLine(fil, Choose(.PoolRiffleType, 0.28, 0.2, .VelocityExponent), " = Exponent value")
                WriteLine(fil, "")
                WriteLine(fil, .SoilType, " = Soil No. for Type:  ", SoilDesc(.SoilType))
                WriteLine(fil, "")
                WriteLine(fil, "Temp Correction THETA Values:  ")
                ' Version 2 has no Kcbod2 theta, so its row carries four values instead of five.
                If Version2 Then
                    WriteLine(fil, "K1r,  K1d,  K3d,   K2:  ", .Theta.K1r, .Theta.K1d, .Theta.K3d, .Theta.K2)
                Else
                    WriteLine(fil, "K1r,  K1d,  K3d,   K2:  ", .Theta.K1r, .Theta.K1d, .Theta.Kcbod2, .Theta.K3d, .Theta.K2)
                End If
                WriteLine(fil, "Ksod, Kpr, Knh3, Ksub:  ", .Theta.Ksod, .Theta.Kpr, .Theta.Knh3, .Theta.Ksubstance)
                WriteLine(fil, "")
                WriteLine(fil, "A.  SYSTEM Data:")
                WriteLine(fil, "")
                WriteLine(fil, .NumReaches, " = TOTAL No. Model Reaches")
                WriteLine(fil, .NumBranches, " = TOTAL No. Model Branches")
                WriteLine(fil, .NumBranchType(0), " = MAIN STEM")
                WriteLine(fil, .NumBranchType(1), " = BRANCHES")
                WriteLine(fil, .NumBranchType(2), " = SUB-Branches")
                WriteLine(fil, .DSRMile, " = Downstream River Mile")
                WriteLine(fil, .DSElev, " = Downstream Elevation")
                WriteLine(fil, "")
                WriteLine(fil, "B.  BRANCH Descriptions and Options")
                WriteLine(fil, "")
                WriteLine(fil, "Branch No., Name, Type, Depth On?, Vel Eqn, Reaer Eqn, Dobbins Coef")
                ' Branches are numbered from 1. Each row advances the progress count by one.
                For i = 1 To .NumBranches
                    With .Branch(i)
                        If Version2 Then
                            ' Version 2 rows have no Dobbins column. A warning is shown for each
                            ' branch whose coefficient is more than 0.01 away from 12.9, such as
                            ' 13.5 but not 12.905. The warning does not stop the save.
                            If Math.Abs(.DobbinsCoef - 12.9) > 0.01 Then
                                MessageBox.Show("Version 2.1 files will force the use of the Dobbins-O'Connor Coefficient to 12.9, rather than the user-specified value of " & .DobbinsCoef, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            End If
                            WriteLine(fil, "No. " & i & ": ", .Name.Replace("""", "''"), .Type, Int(.DepthFlag), .VelocityEqn, .ReaerationEqn)
                        Else
                            WriteLine(fil, "No. " & i & ": ", .Name.Replace("""", "''"), .Type, Int(.DepthFlag), .VelocityEqn, .ReaerationEqn, CSng(.DobbinsCoef))
                        End If
                    End With
                    nRow += 1
                    ' A False return from WriteProgress ends the save at once, leaving the rest of
                    ' the file unwritten.
                    If Not WriteProgress(nRow, 100) Then Return False
                Next
                WriteLine(fil, "")
                WriteLine(fil, "C. HEADWATER Data:")
                WriteLine(fil, "")
                WriteLine(fil, "   1.  Branch Reach Data, and Headwater Area & Flow Data")
                WriteLine(fil, "")
                WriteLine(fil, "Branch No., Rch/Br, hwReach, dsReach, hwAREA, Flow Switch, FLOW, Prod. Factor")
                For i = 1 To .NumBranches
                    With .Branch(i)
                        ' Each branch row holds its reach count, its upstream and downstream
                        ' reaches, and the headwater area and flow settings.
                        WriteLine(fil, "No. " & i & ": ", .NumReaches, .USReach, .DSReach, .Headwater.Area, .Headwater.Flow.Type, .Headwater.Flow.Flow, .Headwater.Flow.Factor)
                    End With
                    nRow += 1
                    If Not WriteProgress(nRow, 100) Then Return False
                Next
                WriteLine(fil, "")
                WriteLine(fil, "   2.  Headwater Water Quality Data")
                WriteLine(fil, "")
                ' The header's column list drops hwCBOD2 in Version 2, which matches the shorter
                ' rows written below.
                WriteLine(fil, "Branch No., hwTemp, hwCBOD, " & IIf(Version2, "", "hwCBOD2, ") & "hwNBOD, hwDO Switch, DO, Pct.Sat, hwTNH3, hwSubst")
                For i = 1 To .NumBranches
                    With .Branch(i).Headwater
                        If Version2 Then
                            WriteLine(fil, "No. " & i & ": ", .Temp, .CBOD, .NBOD, .DOx.Type, .DOx.DOx, .DOx.PctSat, .NH3, .Substance)
                        Else
                            WriteLine(fil, "No. " & i & ": ", .Temp, .CBOD, .CBOD2, .NBOD, .DOx.Type, .DOx.DOx, .DOx.PctSat, .NH3, .Substance)
                        End If
                    End With
                    nRow += 1
                    If Not WriteProgress(nRow, 100) Then Return False
                Next
                WriteLine(fil, "")
                WriteLine(fil, "D. DAM Data:")
                WriteLine(fil, "")
                WriteLine(fil, .NumDams, " = No. Dams")
                WriteLine(fil, "Dam No.,  Reach, Dam Type, Height, Coeff, Dum%, Spillway Type")
                ' The dam rows do not advance the progress count, and no dam term is included in
                ' the total set at the start.
                For i = 1 To .NumDams
                    With .Dam(i)
                        ' Dam types 1 to 4 write a fixed coefficient (0.8, 1.05, 0.8, 0.05)
                        ' whatever the dam stores. Only type 5 writes the dam's own Coefficient.
                        ' For example, a type 2 dam with Coefficient 0.9 is written as 1.05.
                        WriteLine(fil, "No. " & i & ": ", .ReachNum, .Type, .Height, Choose(.Type, 0.8, 1.05, 0.8, 0.05, .Coefficient), .WQF, DamDesc(.Type))
                    End With
                Next
                WriteLine(fil, "")
                WriteLine(fil, "E. REACH Data:")
                WriteLine(fil, "")
                WriteLine(fil, "Reach No.,  Descr, Rch Type, Type Name, US Reach, DS Reach")
                ' The reach data is spread over six tables. Each one is a separate pass over
                ' reaches 1 to NumReaches, and each row advances the progress count.
                For i = 1 To .NumReaches
                    With .Reach(i)
                        WriteLine(fil, "No. " & i & ": ", .Name.Replace("""", "''"), .Type, ReachDesc(.Type), .USReach, .DSReach)
                    End With
                    nRow += 1
                    If Not WriteProgress(nRow, 100) Then Return False
                Next
                WriteLine(fil, "")
                WriteLine(fil, "Reach No.,  Length, dElev, Area, Depth Switch, Depth, Coeff, Exponent")
                For i = 1 To .NumReaches
                    With .Reach(i)
                        WriteLine(fil, "No. " & i & ": ", .Length, .DeltaElev, .Area, .Depth.Type, .Depth.Depth, .Depth.Coefficient, .Depth.Exponent)
                    End With
                    nRow += 1
                    If Not WriteProgress(nRow, 100) Then Return False
                Next
                WriteLine(fil, "")
                WriteLine(fil, "Reach No.,  FLOW: Switch, FLOW, Prod. Factor,  VEL Switch, Velocity, Coeff, Exponent")
                For i = 1 To .NumReaches
                    With .Reach(i)
                        WriteLine(fil, "No. " & i & ": ", .Flow.Type, .Flow.Flow, .Flow.Factor, .Velocity.Type, .Velocity.Velocity, .Velocity.Coefficient, .Velocity.Exponent)
                    End With
                    nRow += 1
                    If Not WriteProgress(nRow, 100) Then Return False
                Next
                WriteLine(fil, "")
                ' The rate header drops the CBOD2(Kd) column in Version 2, matching the rows below
                ' that leave out KCBOD2.
                WriteLine(fil, "Reach No.,  RATES: CBOD1(Kr), CBOD1(Kd), " & IIf(Version2, "", "CBOD2(Kd), ") & "NBOD, NH3(KNH3), Subst(Kx)")
                For i = 1 To .NumReaches
                    With .Reach(i)
                        If Version2 Then
                            WriteLine(fil, "No. " & i & ": ", .K1r, .K1d, .K3d, .KNH3, .KSubstance)
                        Else
                            WriteLine(fil, "No. " & i & ": ", .K1r, .K1d, .KCBOD2, .K3d, .KNH3, .KSubstance)
                        End If
                    End With
                    nRow += 1
                    If Not WriteProgress(nRow, 100) Then Return False
                Next
                WriteLine(fil, "")
                WriteLine(fil, "Reach No.:  RATES: BOT fract, SOD, net P/R, REAER: Switch, K2, Esc Coeff")
                For i = 1 To .NumReaches
                    With .Reach(i)
                        WriteLine(fil, "No. " & i & ": ", .BotFrac, .KSOD, .KPR, .K2.Type, .K2.K2, .K2.EscCoefficient)
                    End With
                    nRow += 1
                    If Not WriteProgress(nRow, 100) Then Return False
                Next
                WriteLine(fil, "")
                WriteLine(fil, "Reach No.,  Temp, CBOD, " & IIf(Version2, "", "CBOD2, ") & "NBOD, DO: Switch, DO, % Sat, pH, Subst1, Subst1")
                For i = 1 To .NumReaches
                    With .Reach(i)
                        If Version2 Then
                            ' Version 2 rows omit CBOD2 but keep pH, NH3 and Substance in the same
                            ' order as the full format.
                            WriteLine(fil, "No. " & i & ": ", .Temp, .CBOD, .NBOD, .DOx.Type, .DOx.DOx, .DOx.PctSat, .pH, .NH3, .Substance)
                        Else
                            WriteLine(fil, "No. " & i & ": ", .Temp, .CBOD, .CBOD2, .NBOD, .DOx.Type, .DOx.DOx, .DOx.PctSat, .pH, .NH3, .Substance)
                        End If
                    End With
                    nRow += 1
                    If Not WriteProgress(nRow, 100) Then Return False
                Next
                ' The calibration, DO standard and error-bound tables exist only in the full
                ' format.
                If Not Version2 Then
                    WriteLine(fil, "")
                    WriteLine(fil, "Reach No.,  CALIBRATION: CBODu, CBODu2, NBODu, DEF, DO, NH3, " & .Substance.Name.Replace("""", "''") & ", Flow, Velocity, Depth, Temp, DOSat, pH")
                    ' Row 0 is written first, under the label "EOM": the end of the model, which
                    ' the grids, the run and the reports keep with branch 1, the main stem.
                    For i = 0 To .NumReaches
                        ' The loop runs NumReaches + 1 times, which accounts for one of the two
                        ' (NumReaches + 1) terms in the progress total. Row 0 takes its values
                        ' from branch 1.
                        With If(i = 0, .Branch(1).Calibration, .Reach(i).Calibration)
                            WriteLine(fil, IIf(i = 0, "EOM", "No. " & i) & ": ", FromNaN(.CBOD), FromNaN(.CBOD2), FromNaN(.NBOD), FromNaN(.DODef), FromNaN(.DOx), FromNaN(.NH3), FromNaN(.Substance), FromNaN(.Flow), FromNaN(.Velocity), FromNaN(.Depth), FromNaN(.Temp), FromNaN(.DOSat), FromNaN(.pH))
                        End With
                        nRow += 1
                        If Not WriteProgress(nRow, 100) Then Return False
                    Next
                    WriteLine(fil, "")
                    WriteLine(fil, "Reach No., DO Std")
                    For i = 0 To .NumReaches
                        ' As in the calibration table, row 0 writes branch 1's minimum DO under
                        ' EOM. Rows 1 onward take each reach's own value.
                        With If(i = 0, .Branch(1).DoStd, .Reach(i).DoStd)
                            WriteLine(fil, IIf(i = 0, "EOM", "No. " & i) & ": ", .MinDO)
                        End With
                        nRow += 1
                        If Not WriteProgress(nRow, 100) Then Return False
                    Next
                    WriteLine(fil, "")
                    WriteLine(fil, "Name, CheckIt, LBound, UBound")
                    With .Errors
                        For i = 1 To 10
                            ' Choose returns an Object, so CType brings the chosen bounds back as
                            ' structBounds. The ten rows are always written in the fixed order
                            ' from Depth to Reserved.
                            With CType(Choose(i, .Depth, .Velocity, .Reaeration, .SODRate, .SOD, .DODef, .Flow_Soil, .DONeg, .DOHigh, .Reserved), structBounds)
                                ' CheckIt is written through CInt, giving -1 or 0 like the other
                                ' flags.
                                WriteLine(fil, .Name, CInt(.CheckIt), .LBound, .UBound)
                            End With
                        Next
                    End With
                End If
                ' The class's FileName is stored in ProjectData. The Modified flag is cleared only
                ' after every section has been written without an exception or a cancel.
                .FileName = FileName
                .Modified = False
                ' This final call reports completion with 100 of 100 before returning True.
                WriteProgress(100, 100)
                Return True
            End With
        Catch ex As Exception
            ' Any exception during the write lands here. The user sees the message, the file
            ' number is closed, and False tells the caller the save failed.
            ErrorMsg("An error occurred while saving the file.", ex)
            FileClose(fil)
            Return False
        End Try
    End Function
End Class
