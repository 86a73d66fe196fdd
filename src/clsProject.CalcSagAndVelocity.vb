Imports System.Math

Partial Friend Class clsProject

#Region "CalcSag"
    ''' <summary>
    ''' Routes the DO deficit reach by reach down each branch and records DO, loads and deficit
    ''' parts per reach and per branch. Branches run by type from btIntake down to btMainStream, so
    ''' every branch of one type is finished before the next type starts.
    ''' </summary>
    Public Sub CalcSag()
        Dim b As Integer
        Dim j As Integer
        Dim r As Integer
        Dim ReachInBranch As Integer
        Dim i As Integer

        Try
            With ProjectData
                'User wants to see a depth for each Dobbins reaeration equation from branch confluence to branch confluence - Feature #240
                'Branch 0 is the System until the call to sag so we start at branch 1
                'Start with most Upstream Branch
                For j = 1 To .NumBranches
                    ' Only records branches that use Dobbins without a depth, as "j, " entries.
                    ' The sag still runs for them.
                    If .Errors.DobbinsDepth.CheckIt Then
                        If .Branch(j).ReaerationEqn = enumReaerationEqn.reDobbins Then
                            If .Branch(j).DepthFlag = False Then
                                .Errors.DobbinsDepth.ReachList &= j & ", "
                            End If
                        End If
                    End If

                Next

                'Sag tributaries first, then branch, then main stream
                For i = enumBranchType.btIntake To enumBranchType.btMainStream Step -1

                    For b = 1 To .NumBranches
                        If .Branch(b).Type = i Then

                            'Get the Upstream most reach of the branch
                            r = .Branch(b).USReach

                            ' Headwater loads and DO are multiplied by their scale factors, but
                            ' the headwater deficit is taken as entered.
                            .xReach.CBOD = .Branch(b).Headwater.CBOD * .ScaleFactor.CBOD
                            .xReach.CBOD2 = .Branch(b).Headwater.CBOD2 * .ScaleFactor.CBOD2
                            .xReach.NBOD = .Branch(b).Headwater.NBOD * .ScaleFactor.NBOD
                            .xReach.NH3 = .Branch(b).Headwater.NH3 * .ScaleFactor.NH3
                            .xReach.Substance = .Branch(b).Headwater.Substance * .ScaleFactor.Substance

                            .xReach.DoDef = .Branch(b).Headwater.DODef
                            .xReach.DOx.CalcDO = .Branch(b).Headwater.DOx.CalcDO * .ScaleFactor.DOx.DOx
                            .xReach.DoMin = .xReach.DOx.CalcDO
                            .xReach.DoMinRMile = .Branch(b).Headwater.RMile

                            ' Deficit parts start at zero at every headwater, so the first reach
                            ' reports no parts.
                            .xReach.DoDefPart.CBOD = 0.0
                            .xReach.DoDefPart.CBOD2 = 0.0
                            .xReach.DoDefPart.NBOD = 0.0
                            .xReach.DoDefPart.Reaeration = 0.0
                            .xReach.DoDefPart.SOD = 0.0
                            .xReach.DoDefPart.NetPR = 0.0

                            ' Must run before the reach loop so the upstream reach shows the
                            ' headwater values.
                            CalcSagResults(r)
                            'Calc initial partial pressure components at U/S limit of down stream calcs
                            CalcPartn(r)

                            For ReachInBranch = 1 To .Branch(b).NumReaches

                                ' Reset every reach so that an inhibition from an earlier run or
                                ' reach never lingers. Only stream reaches apply it to K3d.
                                .Reach(r).NH3Inhibit = 1

                                Select Case .Reach(r).Type
                                    Case enumReachType.rtIntake
                                        If .xReach.DOx.CalcDO < .xReach.DoMin Then
                                            .xReach.DoMin = .xReach.DOx.CalcDO
                                            .xReach.DoMinRMile = .Reach(r).RMile
                                        End If

                                    Case enumReachType.rtDam
                                        CalcDam(r)
                                        If .xReach.DOx.CalcDO < .xReach.DoMin Then
                                            .xReach.DoMin = .xReach.DOx.CalcDO
                                            .xReach.DoMinRMile = .Reach(r).RMile
                                        End If

                                    Case enumReachType.rtDischarge, enumReachType.rtTributary, enumReachType.rtBranch
                                        CalcMassBal(b, ReachInBranch, r)
                                        If .xReach.DOx.CalcDO < .xReach.DoMin Then
                                            .xReach.DoMin = .xReach.DOx.CalcDO
                                            .xReach.DoMinRMile = .Reach(r).RMile
                                        End If

                                    Case enumReachType.rtStream
                                        'Calc mass balance and all reaction rates
                                        CalcMassBal(b, ReachInBranch, r)
                                        If .xReach.DOx.CalcDO < .xReach.DoMin Then
                                            .xReach.DoMin = .xReach.DOx.CalcDO
                                            .xReach.DoMinRMile = .Reach(r).RMile
                                        End If

                                        CalcRates(r, 3)

                                        ' K2 is held above zero because the SOD and NetPR terms
                                        ' divide by it and the reaeration factor depends on its
                                        ' sign.
                                        If .xReach.K2.CalcK2 <= 0d Then
                                            .xReach.K2.CalcK2 = 0.00001
                                        End If

                                        'Calc inhibition
                                        CalcInhib(r)

                                        '------------
                                        'Resolve K values and all constants
                                        .xReach.K3d *= .Reach(r).NH3Inhibit                'Update NH3 rate to account for toxic conditions
                                        Dim dSODR As Double
                                        dSODR = .xReach.KSOD
                                        With .Errors.SODRate
                                            If .CheckIt Then
                                                If dSODR < .LBound OrElse dSODR > .UBound Then
                                                    .ReachList &= r & ", "
                                                End If
                                            End If
                                        End With
                                        Dim dSOD As Double
                                        dSOD = 0.0
                                        If .Branch(b).DepthFlag Then
                                            If (((.Reach(r).Depth.CalcDepth * .ScaleFactor.Depth)) > 0d) Then
                                                ' KSOD is divided by depth converted from feet to
                                                ' metres. For example, KSOD 2 with depth 6.56 ft (2
                                                ' m) gives dSOD 1.
                                                dSOD = .xReach.KSOD / ((.Reach(r).Depth.CalcDepth * .ScaleFactor.Depth) / 3.28)
                                                With .Errors.SOD
                                                    If .CheckIt Then
                                                        If dSOD < .LBound OrElse dSOD > .UBound Then
                                                            .ReachList &= r & ", "
                                                        End If
                                                    End If
                                                End With
                                            End If
                                        End If

                                        'Adjust SOD for botfrac
                                        Dim dBotFrac As Double
                                        dBotFrac = .Reach(r).BotFrac * .ScaleFactor.BotFrac
                                        ' BotFrac is clamped to the range 0 to 1, so a scaled
                                        ' value of 1.3 counts as 1 and a negative value removes
                                        ' SOD.
                                        dBotFrac = Min(Max(dBotFrac, 0.0), 1.0)
                                        dSOD = dSOD * dBotFrac

                                        '----------------
                                        'Calc reach parameters
                                        If (.Reach(r).Tot > 0.0) And (.Reach(r).Length > 0.0) Then

                                            'Break reach into XDeltaX
                                            'Dividing the reach into equal segments no more than a maximum size
                                            Dim lReachSegs As Double
                                            Dim dReachSegTot As Double
                                            Dim dReachSegLen As Double

                                            ' Segment count is Length / DeltaX truncated, with a
                                            ' minimum of 1. With Length 2.5 and DeltaX 1 this
                                            ' gives 2 segments of 1.25, each taking half the reach
                                            ' travel time.
                                            lReachSegs = .Reach(r).Length / .DeltaX
                                            If lReachSegs < 1.0 Then lReachSegs = 1.0
                                            lReachSegs = Fix(lReachSegs)

                                            dReachSegTot = .Reach(r).Tot / lReachSegs
                                            dReachSegLen = .Reach(r).Length / lReachSegs

                                            Dim dW2 As Double
                                            Dim dW3 As Double
                                            Dim dW3d As Double
                                            Dim dX3k3 As Double
                                            Dim dW1 As Double
                                            Dim dX4 As Double
                                            Dim dX1k1 As Double

                                            Dim l As Integer
                                            For l = 1 To lReachSegs
                                                Dim dReachTravTime As Double
                                                Dim dReachTravDist As Double
                                                Dim dRConst2 As Double
                                                Dim dRConst2r As Double

                                                ' Each segment restarts from the reach's upstream
                                                ' end with the cumulative time l * dReachSegTot
                                                ' rather than stepping from the previous segment.
                                                ' The segments therefore only sample the sag curve
                                                ' to find the minimum DO, and the last one (l =
                                                ' lReachSegs) equals the full reach time.
                                                dReachTravTime = l * dReachSegTot
                                                dReachTravDist = l * dReachSegLen

                                                ' The deficit is the sum of the decayed initial
                                                ' deficit and one closed-form term each for CBOD,
                                                ' CBOD2, NBOD, SOD and net production.
                                                dRConst2 = Exp(-.xReach.K2.CalcK2 * dReachTravTime)
                                                dW2 = .xReach.DoDef * dRConst2

                                                dRConst2r = .xReach.K2.CalcK2 - .xReach.K1r
                                                ' When K2 equals K1r the analytic term would divide
                                                ' by zero. The difference is replaced by 0.00001,
                                                ' and the same rule is applied to KCBOD2 and K3d
                                                ' below.
                                                If dRConst2r = 0d Then
                                                    dRConst2r = 0.00001
                                                End If
                                                ' The numerator uses K1d and the exponent uses K1r.
                                                ' The two rates are kept separate on purpose in this
                                                ' term.
                                                dW3 = .xReach.CBOD * .xReach.K1d / dRConst2r * ((Exp(-.xReach.K1r * dReachTravTime)) - dRConst2)

                                                Dim dRConst2d As Double
                                                dRConst2d = .xReach.K2.CalcK2 - .xReach.KCBOD2
                                                If dRConst2d = 0d Then
                                                    dRConst2d = 0.00001
                                                End If

                                                dW3d = .xReach.CBOD2 * .xReach.KCBOD2 / dRConst2d * ((Exp(-.xReach.KCBOD2 * dReachTravTime)) - dRConst2)

                                                Dim dConst2d3d As Double
                                                dConst2d3d = .xReach.K2.CalcK2 - .xReach.K3d
                                                If dConst2d3d = 0d Then
                                                    dConst2d3d = 0.00001
                                                End If

                                                dX3k3 = .xReach.NBOD * .xReach.K3d / dConst2d3d * ((Exp(-.xReach.K3d * dReachTravTime)) - dRConst2)

                                                dW1 = 0.0
                                                ' SOD enters only when both the project SOD flag and
                                                ' the branch depth flag are set, since dSOD is 0
                                                ' without a depth.
                                                If .SODFlag And .Branch(b).DepthFlag Then
                                                    dW1 = (dSOD / .xReach.K2.CalcK2) * (1.0 - dRConst2)
                                                End If
                                                dX4 = 0.0
                                                If .NetPRFlag Then
                                                    ' Net production uses a minus sign, so a positive
                                                    ' KPR lowers the deficit.
                                                    dX4 = -.xReach.KPR / .xReach.K2.CalcK2 * (1.0 - dRConst2)
                                                End If
                                                dX1k1 = dW2 + dW3 + dX3k3 + dW1 + dX4 + dW3d
                                                ' DO is DOSat minus the deficit and is not bounded
                                                ' at zero here.
                                                .xReach.DOx.CalcDO = .Reach(r).DOSat - dX1k1
                                                .xReach.RMile = .Reach(r).RMile - dReachTravDist
                                                If .xReach.DOx.CalcDO < .xReach.DoMin Then
                                                    .xReach.DoMin = .xReach.DOx.CalcDO
                                                    .xReach.DoMinRMile = .xReach.RMile
                                                End If
                                            Next l
                                            ' dX1k1 from the final segment is the deficit after
                                            ' the whole reach, and it becomes the starting deficit
                                            ' for the next reach. The parts below are overwritten,
                                            ' not summed: each covers one reach only, with the
                                            ' upstream deficit carried in the reaeration part.
                                            .xReach.DoDef = dX1k1
                                            .xReach.DOx.CalcDO = .Reach(r).DOSat - .xReach.DoDef
                                            With .xReach.DoDefPart
                                                .Reaeration = dW2
                                                .CBOD = dW3
                                                .CBOD2 = dW3d
                                                .NBOD = dX3k3
                                                .SOD = dW1
                                                .NetPR = dX4
                                            End With

                                            'Change reaction decay rates for the reach downstream
                                            dReachSegTot = .Reach(r).Tot
                                            .xReach.CBOD *= Exp(-.xReach.K1r * dReachSegTot)
                                            .xReach.CBOD2 *= Exp(-.xReach.KCBOD2 * dReachSegTot)
                                            .xReach.NBOD *= Exp(-.xReach.K3d * dReachSegTot)
                                            .xReach.NH3 *= Exp(-.xReach.KNH3 * dReachSegTot)
                                            .xReach.Substance *= Exp(-.xReach.KSubstance * dReachSegTot)
                                        End If
                                End Select 'Reach Type

                                'Record the accumulated Min DO and RMile in the current reach
                                .Reach(r).DoMin = .xReach.DoMin
                                .Reach(r).DoMinRMile = .xReach.DoMinRMile

                                'Is this the downstream reach of the branch?
                                If ReachInBranch < .Branch(b).NumReaches Then

                                    r = .Reach(r).DSReach                       ' Get next downstream reach number

                                    'Branch confluences must be taken care of here so when you set xDOCalc = DOX make sure
                                    'That xDOx holds the calc'd value from the branch...  (From page 5of sag4.bas)
                                    '
                                    .xReach.DoMin = .xReach.DOx.CalcDO
                                    .xReach.DoMinRMile = .Reach(r).RMile

                                    CalcSagResults(r)
                                    CalcPartn(r)                           ' Calc initial partial pressure components at U/S limit of downstream calcs

                                Else    'End of branch reached - save results
                                    ' Branch DO uses the DOSat of the branch's last reach.
                                    .Branch(b).DOx.CalcDO = .Reach(r).DOSat - .xReach.DoDef
                                    .Branch(b).DoDef = .xReach.DoDef
                                    .Branch(b).CBOD = .xReach.CBOD
                                    .Branch(b).CBOD2 = .xReach.CBOD2
                                    .Branch(b).NBOD = .xReach.NBOD
                                    .Branch(b).NH3 = .xReach.NH3
                                    .Branch(b).Substance = .xReach.Substance

                                    .Branch(b).DoDefPart = .xReach.DoDefPart

                                End If
                            Next 'End do loop for sag through branch
                        End If
                    Next 'Branch
                Next ' Loop through branch types

                'Calc XpH for each reach
                For j = 1 To .NumReaches
                    ' xPH is set only here, and CalcTox1999 reads it, so CalcSag must run before
                    ' CalcTox1999.
                    .Reach(j).xPH = .Reach(j).pH * .ScaleFactor.pH
                Next

            End With

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub
    ''' <summary>
    ''' Snapshot of the running state at the upstream end of reach RchNum.
    ''' </summary>
    Public Sub CalcSagResults(ByVal RchNum As Integer)
        With ProjectData
            .Reach(RchNum).xCBOD = .xReach.CBOD
            .Reach(RchNum).xCBOD2 = .xReach.CBOD2
            .Reach(RchNum).xNBOD = .xReach.NBOD
            .Reach(RchNum).xDO = .xReach.DOx.CalcDO
            .Reach(RchNum).xDoDef = .xReach.DoDef
            .Reach(RchNum).xNH3 = .xReach.NH3
            .Reach(RchNum).xSubstance = .xReach.Substance
            .Reach(RchNum).DoDefPart = .xReach.DoDefPart
        End With
    End Sub

#End Region 'CalcSag

    ''' <summary>
    ''' Slope is the scaled elevation drop over length, and 0 when length is not positive.
    ''' CalcVelocity reads it, so this must run first.
    ''' </summary>
    Public Sub CalcSlope()
        Dim r As Integer
        With ProjectData
            For r = 1 To .NumReaches
                With .Reach(r)
                    .Slope = 0.0
                    If .Length > 0.0 Then
                        .Slope = (.DeltaElev * ProjectData.ScaleFactor.DeltaElev) / .Length
                    End If
                End With
            Next
        End With
    End Sub


    ''' <summary>
    ''' Clears only the listed branch and reach outputs. Travel times, widths and deficit parts keep
    ''' their values.
    ''' </summary>
    Public Sub CalcSolnZero()
        Dim b As Integer
        Dim r As Integer

        'Zero out the solution for all branches
        With ProjectData

            For b = 1 To .NumBranches
                With .Branch(b)
                    .DOx.DOx = 0.0
                    .DoDef = 0.0
                    .CBOD = 0.0
                    .CBOD2 = 0.0
                    .NBOD = 0.0
                    .NH3 = 0.0
                    .Substance = 0.0
                End With
            Next

            For r = 1 To .NumReaches
                With .Reach(r)
                    .xDO = 0.0
                    .xDoDef = 0.0
                    .xCBOD = 0.0
                    .xCBOD2 = 0.0
                    .xNBOD = 0.0
                    .xNH3 = 0.0
                    .xSubstance = 0.0
                    .DoMin = 0.0
                    .DoMinRMile = 0.0
                End With
            Next
        End With
    End Sub


    ''' <summary>
    ''' Stream and tributary reaches keep their own temperature. Other reach types take the
    ''' temperature of the nearest stream reach upstream, or the branch headwater temperature when
    ''' the walk reaches USReach 0.
    ''' </summary>
    Public Sub CalcTemp()
        'Calculates temperatures for all reaches

        Dim BranchType As Integer
        Dim r As Integer
        Dim rUS As Integer
        Dim rX As Integer

        Try
            With ProjectData
                'Calc temp for remainder of system - BRANCHES LAST
                For BranchType = enumBranchType.btIntake To enumBranchType.btMainStream Step -1

                    For r = 1 To .NumBranches
                        If .Branch(r).Type = BranchType Then

                            rUS = .Branch(r).USReach
                            For rX = 1 To .Branch(r).NumReaches

                                Select Case .Reach(rUS).Type
                                    Case enumReachType.rtStream, enumReachType.rtTributary
                                        .Reach(rUS).Temp = .Reach(rUS).Temp

                                    Case enumReachType.rtIntake, enumReachType.rtDischarge, enumReachType.rtBranch, enumReachType.rtDam
                                        Dim usReach As Integer
                                        usReach = rUS
                                        While True
                                            If .Reach(usReach).USReach = 0 Then
                                                .Reach(rUS).Temp = .Branch(r).Headwater.Temp
                                                Exit While
                                            End If
                                            If .Reach(.Reach(usReach).USReach).Type = enumReachType.rtStream Then
                                                .Reach(rUS).Temp = .Reach(.Reach(usReach).USReach).Temp
                                                Exit While
                                            End If
                                            ' Only a reach naming itself as upstream is caught.
                                            ' Exit Sub then leaves the remaining branches without
                                            ' temperatures.
                                            If usReach = .Reach(usReach).USReach Then
                                                ErrorMsg("Invalid upstream reach number causes infinite loop: " & usReach, Nothing)
                                                Exit Sub
                                            End If
                                            usReach = .Reach(usReach).USReach
                                        End While
                                End Select

                                If rX < .Branch(r).NumReaches Then
                                    rUS = .Reach(rUS).DSReach
                                Else
                                    ' The branch temperature is that of its last reach.
                                    .Branch(r).Temp = .Reach(rUS).Temp
                                End If
                            Next 'reaches in branch
                        End If
                    Next r ' branch
                Next 'BranchType
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub
    ''' <summary>
    ''' Standard temperature correction K * Theta ^ (T - 20). For example, K 0.2, Theta 1.047 and T
    ''' 25 give about 0.2516, and at T 20 the rate is unchanged.
    ''' </summary>
    Friend Function CalcTempCorr(ByVal Krate As Double, ByVal Theta As Double, ByVal Temps As Double) As Double
        'Calculate temperature corrected rate
        CalcTempCorr = Krate * Theta ^ (Temps - 20.0)
    End Function
    ''' <summary>
    ''' Reach travel time in days, then running travel time along each branch.
    ''' </summary>
    Public Sub CalcTot()
        Dim b As Integer
        Dim r As Integer
        Dim ReachInBranch As Integer
        Dim i As Integer
        Dim dVel As Double

        With ProjectData

            'Calculate total travel time for whole system
            For r = 1 To .NumReaches
                With .Reach(r)
                    If (.Type = enumReachType.rtStream) Then
                        .Tot = 0.0
                        'Solve Q=VA for v
                        dVel = .Velocity.CalcVelocity * ProjectData.ScaleFactor.Velocity.Velocity
                        ' A zero velocity, including one left by a failed velocity equation, gives
                        ' Tot 0, and the sag then skips the reach.
                        If dVel > 0d Then
                            ' Length is in miles and velocity in ft/s, giving seconds and then
                            ' days. For example, 1 mile at 1 ft/s is 5280 s, about 0.0611 d.
                            .Tot = (.Length * 5280.0) / dVel            'ft'd
                            .Tot /= 86400.0             'Days
                        End If
                    Else
                        .Tot = 0.0
                    End If
                End With
            Next

            'Find travel time for each branch starting with Tributaries first
            For i = enumBranchType.btIntake To enumBranchType.btMainStream Step -1

                For b = 1 To .NumBranches
                    If .Branch(b).Type = i Then

                        'Get the Upstream most reach of the branch
                        r = .Branch(b).USReach
                        ' SumTot restarts at 0 at each branch's upstream reach and excludes
                        ' upstream branches. SumTot of a reach is the time to its upstream end,
                        ' and Branch.Tot is the time through the whole branch.
                        .Reach(r).SumTot = 0.0

                        For ReachInBranch = 1 To .Branch(b).NumReaches
                            'Get the Running total of Tot from the previous U/S reaches
                            Dim dTot As Double
                            dTot = 0.0
                            If .Reach(r).Type = enumReachType.rtStream Then
                                dTot = .Reach(r).Tot
                            End If
                            dTot += .Reach(r).SumTot
                            If ReachInBranch < .Branch(b).NumReaches Then
                                r = .Reach(r).DSReach
                                .Reach(r).SumTot = dTot
                            Else 'End of branch reached - save results
                                .Branch(b).Tot = dTot
                            End If
                        Next
                    End If
                Next
            Next ' Loop through branch types
        End With
    End Sub


#Region "Conversions"

    ''' <summary>
    ''' The outputs are zeroed first, so an early exit returns zero limits, meaning no limit. uNH3
    ''' is set before the pH and temperature checks and is returned even then.
    ''' </summary>
    Public Sub CalcToxNH3(ByVal f As Integer, ByRef uNH3 As Double, ByRef aCold As Double, ByRef cCold As Double, ByRef aWarm As Double, ByRef cWarm As Double)
        'The purpose of this subroutine is to calculate the acute (aCold and aWarm) and
        'chronic (cCold and cWarm) toxicity limits for cold water fish (trout and salmon) and
        'warm water fish (all others assumed) for cold headwater streams (<=20C) and warm water
        'streams (>20C).  Also, returned is the unionized ammonia (uNH3) for a given total
        'ammonia (NH3) taking into account pH and temp.  The ammonia toxicity calculations are
        'based on Equations 1,2,3 of Thurston, R.V. Calamari, D. Huang, C.S., 1981, Am Mid Nat,
        'v.106, no. 2, p. 376-382.  Values of unionized NH3 limits are based on the current
        'Water Quality Standards for the State of Georgia. Copied from ASTRAL3B.bas - neglected
        'a 1/Temp^2 term as we embed all temperature effect in Toxic_Temp variables.
        '
        'Variables used: a(n) = factors for ToxTempCold or ToxTempWarm, Cold or Warm as
        'appropriate; c(n) = criteria for Georgia Water Quality Standards (e.g., acute, chronic);
        'Ka = concentration of unionized ammonia (milligrams/L) that is lethal to 50% of exposed
        'organisms for acute lethality; Kc = similar value for chronic lethality; t = water
        'temperature (Celsius); Tc = midpointtemp (Toxic_Tempei); pH = pH (su); uNH3 =
        'unionized ammonia (milligrams/liter); wCold = value chosen for total ammonia criteria
        'for coldwater stream (<=Toxic_Tempei); wWarm = value chosen for total ammonia criteria
        'for warmwater stream (> Toxic_Tempei); NH3 = total ammonia nitrogen (milligrams/liter)
        Dim CC As Double                                      'See above
        Dim Cw As Double                                      'See above
        Dim KaColdTC As Double                               'ToxTemp value for Cold Water
        Dim KaWarmTC As Double                               'ToxTemp value for Warm Water
        Dim KcColdTC As Double                               'ToxTemp value for Cold Water
        Dim KcWarmTC As Double                               'ToxTemp value for Warm Water
        Dim wCold As Double                                  'See above
        Dim wWarm As Double                                  'See above
        Dim dAcuteDiv As Double                              'Divisor for acute limits

        Try
            With ProjectData

                aCold = 0.0
                cCold = 0.0
                aWarm = 0.0
                cWarm = 0.0

                KaColdTC = 20.0                                     'Coldwater ToxTemp value for acute
                KaWarmTC = 25.0                                     'Warm ToxTemp value for acute
                KcColdTC = 15.0                                     'Coldwater ToxTemp value for chronic
                KcWarmTC = 20.0                                     'Warm ToxTemp value for chronic

                wCold = 0.52
                wWarm = 0.8
                dAcuteDiv = 2.0
                'Above values reflect the adjusted coldwater and warm water pollutant criteria.

                .xReach.pH = .Reach(f).pH * ProjectData.ScaleFactor.pH
                .xReach.Temp = .Reach(f).Temp + ProjectData.ScaleFactor.Temp

                'Set the unionized ammonia NH3 proportion based on the rchpH and temp; from
                'Thurston et al. (1974)
                Dim Tk As Double            '  temperature in Kelvin
                Dim dDenom As Double

                Tk = .xReach.Temp + 273.15

                ' Unionized fraction from pH and temperature in kelvin. At 20 C and pH 7.4 the
                ' exponent is about 2.0026, so the fraction is about 1/101.6, roughly 0.0098 of
                ' total ammonia.
                dDenom = 1.0 + 10.0 ^ (0.09018 + 2729.92 / Tk - .xReach.pH)
                uNH3 = .Reach(f).NH3 / dDenom 'NH3 = total ammonia nitrogen (milligrams/liter)
                dDenom = 0.8224426488540341
                uNH3 = uNH3 / dDenom

                'Calculate unionized ammonia limits
                If 6.5 <= .xReach.pH And .xReach.pH <= 7.7 Then

                    ' At pH 7.4, CC = 1.6 and Cw is about 20.2. At pH 7.7, Cw is about 13.49,
                    ' which meets the constant 13.5 used above that pH.
                    CC = (1 + 10 ^ (7.4 - .xReach.pH)) / 1.25
                    'For C-discharger, acute
                    Cw = 20.25 * (10 ^ (7.7 - .xReach.pH) / (1 + 10 ^ (7.4 - .xReach.pH)))
                    'For W-discharger, acute

                ElseIf 7.7 < .xReach.pH And .xReach.pH <= 9.0 Then

                    CC = 1.0
                    'For C-discharger, acute
                    Cw = 13.5
                    'For W-discharger, acute

                Else ' less than 6.5 or greate than 9 no limit exists
                    Exit Sub
                End If


                ' now temperareture limits

                If .xReach.Temp < 0.0 Or .xReach.Temp > 30d Then
                    Exit Sub
                End If

                aCold = (wCold / CalcToxTemp(.xReach.Temp, KaColdTC)) / CC / dAcuteDiv           'cold acute
                aWarm = (wCold / CalcToxTemp(.xReach.Temp, KaWarmTC)) / CC / dAcuteDiv           'warm acute

                cCold = (wWarm / CalcToxTemp(.xReach.Temp, KcColdTC)) / CC / Cw          'Cold chronic
                cWarm = (wWarm / CalcToxTemp(.xReach.Temp, KcWarmTC)) / CC / Cw          'Warm chronic

            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Returns 10 ^ (0.03 * (20 - t)), with t capped at TC. For example, t 10 gives about 1.995,
    ''' and any t from TC up to 30 with TC 20 gives 1. Outside 0 to 30 it returns 0, so callers must
    ''' keep t in that range.
    ''' </summary>
    Public Function CalcToxTemp(ByVal t As Double, ByVal TC As Double) As Double
        ' See details of this calculation in routine called Calc_ToxNH3.
        '   only called from this routine.

        If t >= 0.0 And t <= TC Then
            CalcToxTemp = 10.0 ^ (0.03 * (20.0 - t))
        ElseIf t > TC And t <= 30.0 Then
            CalcToxTemp = 10.0 ^ (0.03 * (20.0 - TC))  '(assume toxtemp = 0.0, since no standard for chronic ammonia is stated in the part 391-3
        End If

    End Function
    ''' <summary>
    ''' Uses the scaled xPH but the unscaled Temp. Needs CalcSag to have set xPH first.
    ''' </summary>
    Public Sub CalcTox1999(ByVal f As Integer, ByRef CCC_Present As Double, ByRef CCC_Absent As Double, ByRef CMC_Present As Double, ByRef CMC_Absent As Double)
        'This subroutine calculates ammonia toxicity for each reach for each
        '   sag call based on the EPA 1999 Guidelines.  The results are
        '   toxicity standards for acute and chronic, dependent on the
        '   temperature, pH, and the presence or absence of fish in the reach.
        '   Associated with this routine is toxic temperature response factor called
        '   with this routine. Note that the toxic NH3 resolved above is not
        '   part of this calculation, which leads to a toxic NH3 exceedance.
        '   See International_Conversions for values cited in this literature.

        Try
            With ProjectData.Reach(f)

                ' With fish present, the temperature factor is capped at 2.85. That cap applies
                ' below about 14.5 C, and at 25 C the factor is 1.45.
                CCC_Present = (0.0577 / (1.0 + 10.0 ^ (7.688 - .xPH)) + _
                2.487 / (1.0 + 10.0 ^ (.xPH - 7.688))) * Min(2.85, 1.45 * 10.0 ^ (0.028 * (25.0 - .Temp)))

                ' With fish absent, temperatures below 7 C are treated as 7 C, which gives a
                ' factor of about 4.63.
                CCC_Absent = (0.0577 / (1.0 + 10.0 ^ (7.688 - .xPH)) + _
                2.487 / (1.0 + 10.0 ^ (.xPH - 7.688))) * (1.45 * 10.0 ^ (0.028 * (25.0 - Max(.Temp, 7))))

                ' Acute values depend on pH only. The present and absent cases differ only in
                ' their two constants.
                CMC_Present = .275 / (1.0 + 10.0 ^ (7.204 - .xPH)) + _
                39.0 / (1.0 + 10.0 ^ (.xPH - 7.204))

                CMC_Absent = .411 / (1.0 + 10.0 ^ (7.204 - .xPH)) + _
                58.4 / (1.0 + 10.0 ^ (.xPH - 7.204))

            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
#End Region

''' <summary>
''' A calculated coefficient is 0.8 * slope ^ VelocityExponent. A slope of zero or less gives 0 and
''' hence zero velocity.
''' </summary>
Private Function CalcVelCoef(ByVal rX As Integer) As Double
        'Calculate the Velocity Coefficient
        With ProjectData
            If .VelocityCoefType = enumInputType.itCalc Then
                Dim d As Double = .Reach(rX).Slope * .ScaleFactor.Slope
                If d > 0 Then
                    CalcVelCoef = 0.8 * d ^ .VelocityExponent
                    'Equation InStream Velocity Model for Georgia Streams
                    'v=0.8*d to the VelocityExponent: where d=deltaElev/L (slope)
                    'm/m=ft/1000ft for the US
                Else
                    CalcVelCoef = 0.0
                End If
            Else
                CalcVelCoef = .Reach(rX).Velocity.Coefficient
            End If
        End With
    End Function

    Public Sub CalcVelocity()
        Dim br As Integer
        Dim b As Integer
        Dim r As Integer
        Dim VelType As Integer
        Dim ReachInBranch As Integer

        Try

            With ProjectData
                ' Three value's for SoilType
                '   1: Standard Georgia Soils
                '   2: Generic Georgia Soils
                '   3: WASP Soils
                VelType = .SoilType

                'Calculate velocity for entire system
                For br = enumBranchType.btMainStream To enumBranchType.btIntake
                    For b = 1 To .NumBranches
                        If .Branch(b).Type = br Then

                            r = .Branch(b).USReach
                            For ReachInBranch = 1 To .Branch(b).NumReaches
                                If .Reach(r).Type = enumReachType.rtStream Then
                                    If .Reach(r).Velocity.Type = enumInputType.itInput Then
                                        ' Entered velocities bypass the range check below.
                                        .Reach(r).Velocity.CalcVelocity = .Reach(r).Velocity.Velocity
                                    Else
                                        Select Case .Branch(b).VelocityEqn
                                            Case enumVelocityEqn.veGeorgiaSoil
                                                'ft/sec
                                                With .Reach(r)
                                                    ' Any failure in the equation, such as a missing
                                                    ' Soil entry, leaves a velocity of 0 instead of
                                                    ' stopping the run.
                                                    Try
                                                        .Velocity.CalcVelocity = Soil(VelType).Bo * _
                                                        ((CalcFlowAvg(b, ReachInBranch, r)) ^ Soil(VelType).Qa) * _
                                                        (.Slope * ProjectData.ScaleFactor.Slope) ^ Soil(VelType).Sb * _
                                                        ((CalcAreaAvg(b, ReachInBranch, r)) ^ Soil(VelType).Ac) * _
                                                        (.Length) ^ Soil(VelType).Ld
                                                    Catch ex As Exception
                                                        .Velocity.CalcVelocity = 0.0
                                                    End Try
                                                End With

                                            Case enumVelocityEqn.veCQN
                                                'Velocity units should be coefficient dependent
                                                'Vel = VCoef (Q^VExp)
                                                'calculate a coefficient based on the slope (h=1000*.DeltaElev/.Length) so that
                                                'if the coefficient has been entered as .554 then calculate what this coefficient
                                                'was supposed to be based on an average slope and then return the corrected
                                                'coefficient (ft/sec).

                                                With .Reach(r)
                                                    Try
                                                        .Velocity.CalcVelocity = _
                                                        (CalcVelCoef(r) * ProjectData.ScaleFactor.Velocity.Coefficient) * _
                                                        ((CalcFlowAvg(b, ReachInBranch, r)) ^ _
                                                        (.Velocity.Exponent * ProjectData.ScaleFactor.Velocity.Exponent))
                                                    Catch ex As Exception
                                                        .Velocity.CalcVelocity = 0.0
                                                    End Try
                                                End With
                                        End Select

                                        'Check for errors
                                        With .Reach(r)
                                            If ProjectData.Errors.Velocity.CheckIt Then
                                                If (.Velocity.CalcVelocity < ProjectData.Errors.Velocity.LBound OrElse .Velocity.CalcVelocity > ProjectData.Errors.Velocity.UBound) Then
                                                    ProjectData.Errors.Velocity.ReachList &= r & ", "
                                                End If
                                            End If
                                        End With

                                    End If  'If .Velocity(r).Type = 0 Then

                                Else
                                    ' Non-stream reaches always get velocity 0, so their Tot and
                                    ' Width are 0 too.
                                    .Reach(r).Velocity.CalcVelocity = 0.0
                                End If

                                'Shouldn't happen
                                If .Reach(r).Velocity.CalcVelocity < 0.0 Then .Reach(r).Velocity.CalcVelocity = 0.0

                                'Find the downstream reach number of the current reach
                                If ReachInBranch < .Branch(b).NumReaches Then
                                    r = .Reach(r).DSReach
                                End If
                            Next 'ReachInBranch
                        End If
                    Next 'b
                Next 'branchtype
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Public Sub CalcWidth()
        Dim br As Integer
        Dim BranchNum As Integer
        Dim r As Integer

        Try
            With ProjectData
                Dim ReachInBranch As Integer

                'Calculate width for entire system
                'Order is irrelevant
                For br = enumBranchType.btIntake To enumBranchType.btMainStream Step -1
                    For BranchNum = 1 To .NumBranches
                        If .Branch(BranchNum).Type = br Then

                            r = .Branch(BranchNum).USReach
                            For ReachInBranch = 1 To .Branch(BranchNum).NumReaches

                                If .Reach(r).Type = enumReachType.rtStream Then
                                    Dim dArea As Double

                                    Try
                                        ' Width = flow / (velocity * depth). Zero velocity or
                                        ' depth yields infinity or NaN, which is stored as 0.
                                        dArea = CalcFlowAvg(BranchNum, ReachInBranch, r) / (.Reach(r).Velocity.CalcVelocity * ProjectData.ScaleFactor.Velocity.Velocity)
                                        .Reach(r).Width = dArea / (.Reach(r).Depth.CalcDepth * ProjectData.ScaleFactor.Depth)
                                        If Double.IsNaN(.Reach(r).Width) OrElse Double.IsInfinity(.Reach(r).Width) Then
                                            .Reach(r).Width = 0.0
                                        End If
                                    Catch ex As System.DivideByZeroException
                                        .Reach(r).Width = 0.0
                                    End Try
                                Else
                                    .Reach(r).Width = 0.0
                                End If

                                'Find the downstream reach number of the current reach
                                If ReachInBranch < .Branch(BranchNum).NumReaches Then
                                    r = .Reach(r).DSReach
                                End If
                            Next 'ReachInBranch
                        End If
                    Next 'b
                Next 'branchtype
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Walks every branch from its upstream reach. Returns 0 when no branch contains reach r.
    ''' </summary>
    Friend Function CalcBN(ByVal r As Integer) As Integer
        'Find the branch number of a given reach number
        With ProjectData
            Dim BranchNum As Integer
            Dim ReachNum As Integer
            Dim h As Integer

            For BranchNum = 1 To .NumBranches
                ReachNum = .Branch(BranchNum).USReach
                For h = 1 To .Branch(BranchNum).NumReaches
                    If r = ReachNum Then
                        CalcBN = BranchNum
                        Exit Function
                    End If
                    ReachNum = .Reach(ReachNum).DSReach
                Next
            Next
        End With
    End Function

End Class
