' Builds the text for one cell of a reach-by-reach report: given a report variable and either a
' reach number or a branch number, it returns that value as a formatted string. For reach rows it
' first runs CalcTox1999 and CalcRates, then a large Select copies or derives the value from
' ProjectData.Reach, ProjectData.xReach or the reach's branch. For reaches that are not streams, a
' second Select then blanks many cells with Dashes or takes values from the branch whose DSReach
' is that reach. Branch rows describe the end of a branch from ProjectData.Branch, and a nonzero
' reach number always wins over the branch number. Any numeric text is then reformatted with a
' precision chosen by variable.
Partial Friend Class clsProject

    Friend Function GetReportVar(VarNum As enumReportVars, Optional ReachNum As Integer = 0, Optional BranchNum As Integer = 0) As String
        Dim Var$ = ""
        ' These Doubles start at 0. ReachSOD is set only for the SOD variable, and the four
        ' criteria only in the toxicity step.
        Dim ReachSOD, CMC_Absent, CCC_Absent, CCC_Present, CMC_Present As Double
        ' BranchNumber comes from CalcBN of the reach number and is computed even for branch rows,
        ' where ReachNum is 0. The reach cases read branch-level flags and names through it.
        Dim BranchNumber = CalcBN(ReachNum)

        Select Case VarNum
            ' This range relies on the declaration order of enumReportVars: every member from
            ' CCC_Present through NH3Violation gets the four criteria computed. It runs before the
            ' reach/branch test, so branch rows compute them too even though every one of those
            ' cases there reports Dashes.
            Case enumReportVars.CCC_Present To enumReportVars.NH3Violation
                ' The four criteria are handed to CalcTox1999 before any case below reads them.
                ' Any other variable leaves them at 0.
                CalcTox1999(ReachNum, CCC_Present, CCC_Absent, CMC_Present, CMC_Absent)
        End Select

        ' When both numbers are 0, neither block runs. Var stays "", IsNumeric("") is False, and
        ' the caller gets back an empty string.
        If ReachNum <> 0 Then
            With ProjectData.Reach(ReachNum)
                ' Called for every reach variable, ahead of the Selects, so the ProjectData.xReach
                ' values read below are read only after CalcRates has run for this reach.
                CalcRates(ReachNum, enumCalcRatesType.FlowThru)

                ' ReachSOD is computed only when the SOD cell is asked for. With the branch depth flag
                ' off it stays 0, and the SOD case gates it on the same flag.
                If VarNum = enumReportVars.SOD Then
                    If ProjectData.Branch(BranchNumber).DepthFlag = True Then
                        ' Worked example: KSOD 2, CalcDepth 1.64 and ScaleFactor.Depth 1 give a
                        ' divisor of 1.64 / 3.28 = 0.5, so ReachSOD is 4. Because these are
                        ' Doubles, a depth of 0 gives Infinity (NaN if KSOD is also 0) instead of
                        ' raising an error.
                        ReachSOD = ProjectData.xReach.KSOD / (.Depth.CalcDepth * ProjectData.ScaleFactor.Depth / 3.28)
                    Else
                        ReachSOD = 0
                    End If
                End If

                ' Var is a String, so each numeric result is converted to text here and parsed
                ' again by CDbl in the formatting step at the end.
                Select Case VarNum
                    ' The Integer converts implicitly to text here, and the ReachNum format at the
                    ' end turns it back into a bare number, so 7 becomes "7".
                    Case enumReportVars.ReachNum : Var = ReachNum
                    Case enumReportVars.ReachName : Var = .Name
                    Case enumReportVars.BranchName : Var = ProjectData.Branch(BranchNumber).Name
                    Case enumReportVars.ReachType : Var = ReachDesc(.Type)
                    Case enumReportVars.ReachTypeShort : Var = ReachDescShort(.Type)
                    Case enumReportVars.RMile : Var = .RMile
                    Case enumReportVars.Elev : Var = .Elev
                    Case enumReportVars.Length : Var = .Length
                    ' The scale factor applies only to this displayed difference. Slope and
                    ' DeltaElev_Tot below divide the unscaled DeltaElev.
                    Case enumReportVars.DeltaElev : Var = .DeltaElev * ProjectData.ScaleFactor.DeltaElev
                    ' Example: a DeltaElev of 2 over a Length of 400 gives 0.005, which the
                    ' three-decimal format at the end shows as "0.005".
                    Case enumReportVars.Slope : Var = .DeltaElev / .Length
                    Case enumReportVars.DepthFixed : Var = .Depth.Depth
                    Case enumReportVars.DepthCoef : Var = .Depth.Coefficient
                    Case enumReportVars.DepthExp : Var = .Depth.Exponent
                    Case enumReportVars.DepthType : Var = TypeDesc(.Depth.Type)
                    Case enumReportVars.DepthUsed : Var = OnOff(ProjectData.Branch(CalcBN(ReachNum)).DepthFlag, .Depth.CalcDepth)
                    Case enumReportVars.FlowFixed : Var = .Flow.Flow
                    Case enumReportVars.FlowFactor : Var = .Flow.Factor
                    Case enumReportVars.FlowType : Var = TypeDesc(.Flow.Type)
                    Case enumReportVars.FlowUsed : Var = .Flow.CalcFlow
                    Case enumReportVars.FlowUsedMgd : Var = .Flow.CalcFlow / MGD_CFS
                    Case enumReportVars.VelocityFixed : Var = .Velocity.Velocity
                    Case enumReportVars.VelocityCoef : Var = .Velocity.Coefficient
                    Case enumReportVars.VelocityExp : Var = .Velocity.Exponent
                    ' IIf is an ordinary function, so VelocityEqnDesc and TypeDesc are both
                    ' evaluated on every call, and only then is one result picked.
                    Case enumReportVars.VelocityType : Var = IIf(.Velocity.Type = enumInputType.itCalc, VelocityEqnDesc(ProjectData.Branch(CalcBN(ReachNum)).VelocityEqn), TypeDesc(.Velocity.Type))
                    Case enumReportVars.VelocityUsed : Var = .Velocity.CalcVelocity
                    Case enumReportVars.TempInput : Var = .Temp
                    Case enumReportVars.pHInput : Var = .pH
                    Case enumReportVars.DoFixed : Var = .DOx.DOx
                    Case enumReportVars.DoPctSatInput : Var = .DOx.PctSat
                    Case enumReportVars.DoType : Var = TypeDesc(.DOx.Type)
                    Case enumReportVars.DoUsed : Var = .DOx.CalcDO
                    Case enumReportVars.CBODInput : Var = .CBOD
                    Case enumReportVars.CBOD2Input : Var = .CBOD2
                    Case enumReportVars.NBODInput : Var = .NBOD
                    Case enumReportVars.NH3Input : Var = OnOff(ProjectData.ToxicFlag, .NH3)
                    Case enumReportVars.SubstanceInput : Var = OnOff(ProjectData.Substance.Flag, .Substance)
                    Case enumReportVars.K1dInput : Var = .K1d
                    Case enumReportVars.KCBOD2Input : Var = .KCBOD2
                    Case enumReportVars.K3dInput : Var = .K3d
                    Case enumReportVars.KNH3Input : Var = OnOff(ProjectData.ToxicFlag, .KNH3)
                    Case enumReportVars.KSubstanceInput : Var = OnOff(ProjectData.Substance.Flag, .KSubstance)
                    Case enumReportVars.K2Fixed : Var = .K2.K2
                    Case enumReportVars.K2Coef : Var = .K2.EscCoefficient
                    Case enumReportVars.K2Used : Var = .K2.CalcK2
                    ' Drop divided by the reach's Tot. A Tot of 0 gives Infinity or NaN, because
                    ' these are Doubles.
                    Case enumReportVars.DeltaElev_Tot : Var = .DeltaElev / .Tot
                    Case enumReportVars.DepthOn : Var = OnOff(ProjectData.Branch(BranchNumber).DepthFlag)
                    Case enumReportVars.KSODInput : Var = OnOff(ProjectData.SODFlag, .KSOD)
                    Case enumReportVars.BotFracInput : Var = OnOff(ProjectData.SODFlag, .BotFrac)
                    Case enumReportVars.KPRInput : Var = OnOff(ProjectData.NetPRFlag, .KPR)
                    Case enumReportVars.Depth : Var = OnOff(ProjectData.Branch(BranchNumber).DepthFlag, .Depth.CalcDepth * ProjectData.ScaleFactor.Depth)
                    Case enumReportVars.Width : Var = OnOff(ProjectData.Branch(BranchNumber).DepthFlag, .Width)
                    Case enumReportVars.Area : Var = .Area * ProjectData.ScaleFactor.Area
                    Case enumReportVars.SumArea : Var = .SumArea
                    Case enumReportVars.Inflow : Var = .Flow.CalcFlow
                    Case enumReportVars.SumFlow : Var = .SumFlow
                    Case enumReportVars.Velocity : Var = .Velocity.CalcVelocity * ProjectData.ScaleFactor.Velocity.Velocity
                    Case enumReportVars.Tot : Var = .Tot
                    Case enumReportVars.SumTot : Var = .SumTot
                    ' Unlike the other scale factors, which multiply, the temperature factor is
                    ' added to the reach temperature.
                    Case enumReportVars.Temp : Var = .Temp + ProjectData.ScaleFactor.Temp
                    Case enumReportVars.DOx : Var = .xDO
                    Case enumReportVars.DoDef : Var = .xDoDef
                    Case enumReportVars.DoMin : Var = .DoMin
                    Case enumReportVars.DoMinRMile : Var = .DoMinRMile
                    ' Saturation is rebuilt as concentration plus deficit. Example: xDO 6 and
                    ' xDoDef 2 give 8.
                    Case enumReportVars.DoSat : Var = .xDO + .xDoDef
                    ' This percentage divides by the reach's DOSat field, not by the sum above.
                    ' xDO 6 over a DOSat of 8 gives 75, shown as "75.00".
                    Case enumReportVars.DoPctSat : Var = .xDO / .DOSat * 100
                    Case enumReportVars.CBOD : Var = .xCBOD
                    Case enumReportVars.CBOD2 : Var = .xCBOD2
                    Case enumReportVars.NBOD : Var = .xNBOD
                    Case enumReportVars.NH3 : Var = OnOff(ProjectData.ToxicFlag, .xNH3)
                    Case enumReportVars.Substance : Var = OnOff(ProjectData.Substance.Flag, .xSubstance)
                    Case enumReportVars.pH : Var = .xPH
                    ' The rate constants from here to KPR come from ProjectData.xReach, the record
                    ' shared by all reaches, not from the reach itself. That is why CalcRates must
                    ' run first for this ReachNum.
                    Case enumReportVars.K1d : Var = ProjectData.xReach.K1d
                    Case enumReportVars.KCBOD2 : Var = ProjectData.xReach.KCBOD2
                    Case enumReportVars.K3d : Var = ProjectData.xReach.K3d
                    Case enumReportVars.NH3Inhibit : Var = OnOff(ProjectData.NH3InhibitFlag, .NH3Inhibit)
                    Case enumReportVars.KNH3 : Var = ProjectData.xReach.KNH3
                    Case enumReportVars.KSubstance : Var = OnOff(ProjectData.Substance.Flag, ProjectData.xReach.KSubstance)
                    ' Both IIf arms are evaluated, so ReaerationEqnDesc is called even when the
                    ' reach's K2 is an input and the cell reads "Fixed".
                    Case enumReportVars.ReaerationEqn : Var = IIf(.K2.Type = enumInputType.itInput, "Fixed", ReaerationEqnDesc(ProjectData.Branch(BranchNumber).ReaerationEqn))
                    Case enumReportVars.K2 : Var = ProjectData.xReach.K2.CalcK2
                    Case enumReportVars.KSOD : Var = OnOff(ProjectData.SODFlag, ProjectData.xReach.KSOD)
                    Case enumReportVars.SOD : Var = OnOff(ProjectData.Branch(BranchNumber).DepthFlag, ReachSOD)
                    Case enumReportVars.BotFrac : Var = OnOff(ProjectData.SODFlag, .BotFrac * ProjectData.ScaleFactor.BotFrac)
                    Case enumReportVars.KPR : Var = OnOff(ProjectData.NetPRFlag, ProjectData.xReach.KPR)
                    Case enumReportVars.DoDefCBOD : Var = .DoDefPart.CBOD
                    Case enumReportVars.DoDefCBOD2 : Var = .DoDefPart.CBOD2
                    Case enumReportVars.DoDefNBOD : Var = .DoDefPart.NBOD
                    Case enumReportVars.DoDefReaeration : Var = .DoDefPart.Reaeration
                    Case enumReportVars.DoDefSOD : Var = .DoDefPart.SOD
                    Case enumReportVars.DoDefNetPR : Var = .DoDefPart.NetPR
                    Case enumReportVars.CalibrationDepth : Var = .Calibration.Depth
                    Case enumReportVars.CalibrationVelocity : Var = .Calibration.Velocity
                    Case enumReportVars.CalibrationFlow : Var = .Calibration.Flow
                    Case enumReportVars.CalibrationTemp : Var = .Calibration.Temp
                    Case enumReportVars.CalibrationDOx : Var = .Calibration.DOx
                    Case enumReportVars.CalibrationDODef : Var = .Calibration.DODef
                    Case enumReportVars.CalibrationDOSat : Var = .Calibration.DOSat
                    Case enumReportVars.CalibrationCBOD : Var = .Calibration.CBOD
                    Case enumReportVars.CalibrationCBOD2 : Var = .Calibration.CBOD2
                    Case enumReportVars.CalibrationNBOD : Var = .Calibration.NBOD
                    Case enumReportVars.CalibrationNH3 : Var = .Calibration.NH3
                    Case enumReportVars.CalibrationSubstance : Var = .Calibration.Substance
                    Case enumReportVars.CalibrationpH : Var = .Calibration.pH
                    Case enumReportVars.DoStd : Var = .DoStd.CalcMinDO
                    ' DoStd and DoStdNatural both report the same CalcMinDO value.
                    Case enumReportVars.DoStdNatural : Var = .DoStd.CalcMinDO
                    ' Only a minimum strictly below the standard counts. Example: DoMin 4.9
                    ' against a standard of 5 gives "Yes", and exactly 5 gives Dashes.
                    Case enumReportVars.DoViolation : Var = IIf(.DoMin < .DoStd.CalcMinDO, "Yes", Dashes)
                    Case enumReportVars.CCC_Present : Var = CCC_Present
                    Case enumReportVars.CCC_Absent : Var = CCC_Absent
                    Case enumReportVars.CMC_Present : Var = CMC_Present
                    Case enumReportVars.CMC_Absent : Var = CMC_Absent
                    ' The modelled NH3 is compared with Min of the four criteria. Example: xNH3
                    ' 1.2 against criteria of 0.9, 1.5, 3 and 4 gives "Yes".
                    Case enumReportVars.NH3Violation : Var = IIf(.xNH3 > Min(CCC_Present, CCC_Absent, CMC_Present, CMC_Absent), "Yes", Dashes)
                    ' Every variable without its own case, including enumReportVars.Null, starts
                    ' out as Dashes here.
                    Case Else : Var = Dashes
                End Select

                ' For non-stream reaches (discharges, intakes, tributaries, branch junctions and
                ' any other type), this second pass overrides the value from the first Select.
                ' Empty cases or cases marked unchanged keep it, and Select Case uses only the
                ' first matching Case, so a single member listed above a range keeps its own rule.
                If .Type <> enumReachType.rtStream Then
                    Select Case VarNum
                        Case enumReportVars.Null : 'blank
                        Case enumReportVars.ReachNum, enumReportVars.ReachName, enumReportVars.BranchName, enumReportVars.ReachType, enumReportVars.ReachTypeShort, enumReportVars.RMile : 'unchanged 
                        Case enumReportVars.Elev : 'unchanged
                        ' Like the other To ranges here, this covers every enum member declared
                        ' between the two ends, so reordering enumReportVars changes which cells
                        ' get dashed.
                        Case enumReportVars.Length To enumReportVars.Slope : Var = Dashes
                        ' Tributary reaches keep their own Area through the empty case. A branch
                        ' junction reach takes the Area of the first branch whose DSReach is this
                        ' reach and keeps the earlier value if no branch matches. Every other type
                        ' gets Dashes.
                        Case enumReportVars.Area
                            Select Case .Type
                                Case enumReachType.rtTributary
                                Case enumReachType.rtBranch
                                    For iBranch As Integer = 1 To ProjectData.NumBranches
                                        If ProjectData.Branch(iBranch).DSReach = ReachNum Then
                                            Var = ProjectData.Branch(iBranch).Area
                                            Exit For
                                        End If
                                    Next iBranch
                                Case Else : Var = Dashes
                            End Select
                        Case enumReportVars.SumArea 'unchanged
                        Case enumReportVars.DepthFixed To enumReportVars.DepthUsed : Var = Dashes
                        ' IIf returns Var unchanged for tributaries, so the fixed flow and factor
                        ' show only there.
                        Case enumReportVars.FlowFixed, enumReportVars.FlowFactor : Var = IIf(.Type = enumReachType.rtTributary, Var, Dashes)
                        ' Discharge, intake and tributary reaches keep CalcFlow. A junction reach
                        ' shows the Flow of the first branch that drains into it, found the same
                        ' way as Area above.
                        Case enumReportVars.FlowUsed, enumReportVars.Inflow
                            Select Case .Type
                                Case enumReachType.rtStream, enumReachType.rtDischarge, enumReachType.rtIntake, enumReachType.rtTributary
                                Case enumReachType.rtBranch
                                    For iBranch As Integer = 1 To ProjectData.NumBranches
                                        If ProjectData.Branch(iBranch).DSReach = ReachNum Then
                                            Var = ProjectData.Branch(iBranch).Flow
                                            Exit For
                                        End If
                                    Next iBranch
                                Case Else : Var = Dashes
                            End Select
                        ' Only discharge, intake and tributary reaches keep their flow input type.
                        Case enumReportVars.FlowType : Var = IIf(.Type = enumReachType.rtDischarge Or .Type = enumReachType.rtIntake Or .Type = enumReachType.rtTributary, Var, Dashes)
                        Case enumReportVars.VelocityFixed To enumReportVars.VelocityUsed : Var = Dashes
                        Case enumReportVars.TempInput : Var = IIf(.Type = enumReachType.rtTributary, Var, Dashes)
                        Case enumReportVars.pHInput : Var = Dashes
                        ' Select Case takes the first matching Case, so this rule wins over the
                        ' DoFixed range below whenever DoPctSatInput falls inside it. Only
                        ' tributaries among these types keep it.
                        Case enumReportVars.DoPctSatInput : Var = IIf(ItemIn(.Type, enumReachType.rtStream, enumReachType.rtTributary), Var, Dashes)
                        ' Only discharge and tributary reaches keep the DO and constituent inputs.
                        Case enumReportVars.DoFixed To enumReportVars.SubstanceInput : Var = IIf(.Type = enumReachType.rtDischarge Or .Type = enumReachType.rtTributary, Var, Dashes)
                        Case enumReportVars.K1dInput To enumReportVars.Width : Var = Dashes
                        Case enumReportVars.SumFlow 'unchanged
                        Case enumReportVars.Velocity To enumReportVars.SumTot : Var = Dashes
                        Case enumReportVars.Temp
                            Var = IIf(.Type = enumReachType.rtTributary, Var, Dashes)
                        Case enumReportVars.pH : Var = Dashes
                        ' An empty Case keeps Var, so the modelled DO stays visible for every
                        ' reach type. The CBOD range below works the same way.
                        Case enumReportVars.DOx
                        Case enumReportVars.DoDef, enumReportVars.DoMin, enumReportVars.DoMinRMile, enumReportVars.DoSat, enumReportVars.DoPctSat : 'unchanged
                        Case enumReportVars.CBOD To enumReportVars.NBOD
                        Case enumReportVars.NH3 : 'unchanged
                        Case enumReportVars.Substance : 'unchanged
                        ' Rate constants and SOD values are dashed, even though the first pass
                        ' read them from xReach.
                        Case enumReportVars.K1d To enumReportVars.KPR : Var = Dashes
                        Case enumReportVars.DoDefCBOD To enumReportVars.DoDefNetPR : Var = Dashes
                        Case enumReportVars.CalibrationDepth To enumReportVars.CalibrationpH : 'unchanged
                        Case enumReportVars.DoStd : 'unchanged
                        Case enumReportVars.DoStdNatural : 'unchanged
                        Case enumReportVars.DoViolation : 'unchanged
                        ' The four criteria are dashed for non-stream reaches. NH3Violation just
                        ' below keeps the result computed from them in the first pass.
                        Case enumReportVars.CCC_Present, enumReportVars.CCC_Absent, enumReportVars.CMC_Present, enumReportVars.CMC_Absent : Var = Dashes
                        Case enumReportVars.NH3Violation  'unchanged
                    End Select
                End If

            End With
        ElseIf BranchNum <> 0 Then
            ' A branch row describes the end of a branch rather than a reach. Only the cases
            ' listed here produce values, and the rest fall to Dashes.
            With ProjectData.Branch(BranchNum)
                Select Case VarNum
                    ' Branch 1 is labelled "EOM" and every other branch "EOB". ReachName below
                    ' follows the same split.
                    Case enumReportVars.ReachNum : Var = "EO" & IIf(BranchNum = 1, "M", "B")
                    Case enumReportVars.ReachName : Var = "End " & IIf(BranchNum = 1, "Model", "Branch")
                    ' Type cells are left empty rather than dashed, so IsNumeric fails and "" is
                    ' returned.
                    Case enumReportVars.ReachType, enumReportVars.ReachTypeShort : Var = ""
                    Case enumReportVars.RMile : Var = .RMile
                    Case enumReportVars.BranchName, enumReportVars.Length, enumReportVars.DeltaElev, enumReportVars.Slope : Var = Dashes
                    Case enumReportVars.DepthType : Var = Dashes
                    Case enumReportVars.DepthFixed, enumReportVars.DepthCoef, enumReportVars.DepthExp : Var = Dashes
                    Case enumReportVars.Elev : Var = .Elev
                    ' Area and SumArea both show the branch's Area, in the same way that the flow
                    ' and Tot cases below report one branch value for both columns.
                    Case enumReportVars.Area, enumReportVars.SumArea : Var = .Area
                    Case enumReportVars.FlowUsed, enumReportVars.Inflow, enumReportVars.SumFlow : Var = .Flow
                    Case enumReportVars.Velocity : Var = Dashes
                    Case enumReportVars.Temp : Var = Dashes
                    Case enumReportVars.pH : Var = Dashes
                    Case enumReportVars.Tot, enumReportVars.SumTot : Var = .Tot
                    Case enumReportVars.DOx : Var = .DOx.CalcDO
                    Case enumReportVars.DoDef : Var = .DoDef
                    Case enumReportVars.DoMin : Var = Dashes
                    Case enumReportVars.DoMinRMile : Var = Dashes
                    Case enumReportVars.DoSat : Var = .DoSat
                    ' Percent saturation for a branch comes from its computed DO over its DoSat,
                    ' for example 7 / 8 * 100 = 87.5, shown as "87.50".
                    Case enumReportVars.DoPctSat : Var = .DOx.CalcDO / .DoSat * 100
                    Case enumReportVars.CBOD : Var = .CBOD
                    ' On branch rows, CBOD2 goes through OnOff with CBOD2Flag. Reach rows report
                    ' xCBOD2 directly.
                    Case enumReportVars.CBOD2 : Var = OnOff(ProjectData.CBOD2Flag, .CBOD2)
                    Case enumReportVars.NBOD : Var = .NBOD
                    Case enumReportVars.NH3 : Var = OnOff(ProjectData.ToxicFlag, .NH3)
                    Case enumReportVars.Substance : Var = OnOff(ProjectData.Substance.Flag, .Substance)
                    Case enumReportVars.K1d : Var = Dashes
                    Case enumReportVars.KCBOD2, enumReportVars.K3d : Var = Dashes
                    Case enumReportVars.NH3Inhibit : Var = Dashes
                    Case enumReportVars.KNH3 : Var = Dashes
                    Case enumReportVars.KSubstance : Var = Dashes
                    Case enumReportVars.K2 : Var = Dashes
                    Case enumReportVars.KSOD : Var = Dashes
                    Case enumReportVars.SOD : Var = Dashes
                    Case enumReportVars.BotFrac : Var = Dashes
                    Case enumReportVars.KPR : Var = Dashes
                    Case enumReportVars.DoDefCBOD : Var = .DoDefPart.CBOD
                    Case enumReportVars.DoDefCBOD2 : Var = .DoDefPart.CBOD2
                    Case enumReportVars.DoDefNBOD : Var = .DoDefPart.NBOD
                    Case enumReportVars.DoDefReaeration : Var = .DoDefPart.Reaeration
                    Case enumReportVars.DoDefSOD : Var = .DoDefPart.SOD
                    Case enumReportVars.DoDefNetPR : Var = .DoDefPart.NetPR
                    Case enumReportVars.CalibrationDepth : Var = .Calibration.Depth
                    Case enumReportVars.CalibrationVelocity : Var = .Calibration.Velocity
                    Case enumReportVars.CalibrationFlow : Var = .Calibration.Flow
                    Case enumReportVars.CalibrationTemp : Var = .Calibration.Temp
                    Case enumReportVars.CalibrationDOx : Var = .Calibration.DOx
                    Case enumReportVars.CalibrationDODef : Var = .Calibration.DODef
                    Case enumReportVars.CalibrationDOSat : Var = .Calibration.DOSat
                    Case enumReportVars.CalibrationCBOD : Var = .Calibration.CBOD
                    Case enumReportVars.CalibrationCBOD2 : Var = .Calibration.CBOD2
                    Case enumReportVars.CalibrationNBOD : Var = .Calibration.NBOD
                    Case enumReportVars.CalibrationNH3 : Var = .Calibration.NH3
                    Case enumReportVars.CalibrationSubstance : Var = .Calibration.Substance
                    Case enumReportVars.CalibrationpH : Var = .Calibration.pH
                    Case enumReportVars.DoViolation, enumReportVars.NH3Violation : Var = Dashes
                    Case Else : Var = Dashes
                End Select

            End With
        End If
        ' Text results such as names, "Yes" and type descriptions fail IsNumeric and are returned
        ' as built. Numeric text is parsed back with CDbl and reformatted.
        If IsNumeric(Var) = True Then
            Select Case VarNum
                ' Three decimals for rate constants, totals, length, slope and curve coefficients
                ' and exponents. These ranges also depend on the enum declaration order.
                Case enumReportVars.K1dInput To enumReportVars.KPRInput, enumReportVars.K1d To enumReportVars.KPR, enumReportVars.Tot, enumReportVars.SumTot, enumReportVars.Length, enumReportVars.Slope, enumReportVars.DepthCoef, enumReportVars.DepthExp, enumReportVars.FlowFactor, enumReportVars.VelocityCoef, enumReportVars.VelocityExp : Var = String.Format("{0:0.000}", CDbl(Var))
                ' Constituent values use scientific notation with three decimals, so 0.00025
                ' becomes "2.500e-04".
                Case enumReportVars.SubstanceInput, enumReportVars.Substance : Var = String.Format("{0:0.000e00}", CDbl(Var))
                Case enumReportVars.ReachNum : Var = String.Format("{0}", CDbl(Var))
                ' Temperatures keep one decimal, so 20.46 becomes "20.5".
                Case enumReportVars.Temp, enumReportVars.TempInput : Var = String.Format("{0:0.0}", CDbl(Var))
                ' Every other number gets two decimals, so a DO of 6 becomes "6.00".
                Case Else : Var = String.Format("{0:0.00}", CDbl(Var))
            End Select
        End If
        Return Var

    End Function

End Class
