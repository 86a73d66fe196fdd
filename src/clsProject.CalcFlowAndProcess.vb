' Derives the hydraulic and water-quality state of a river network in ProjectData, where branches
' and reaches are linked by USReach and DSReach indices and each branch is walked from its USReach
' through NumReaches steps. CalcProcess is the entry point: it clears the error lists, counts
' reach and branch types, checks the geometry, sets dam and velocity coefficients, and then calls
' the Calc routines in a fixed order. CalcElevRm works upstream from each branch outlet to assign
' river mile and elevation. CalcFlow accumulates flow downstream into each reach's SumFlow and
' each branch's Flow. CalcMassBal, CalcInhib, CalcRates and CalcFlowAvg then work on one reach at
' a time, reading those flows and reading or writing the shared xReach working record. Range
' checks add offending reach numbers to lists under ProjectData.Errors.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.IO
Imports System.Windows.Forms

Partial Friend Class clsProject

    ''' <summary>
    ''' CalcFlow uses this factor for intake and discharge reaches, whose Flow.Flow values are in
    ''' MGD. For example, a discharge of 2 MGD becomes 2 * 1.5473 = 3.0946 cfs, and an intake of 2
    ''' MGD becomes -3.0946.
    ''' </summary>
    Friend Const MGD_CFS As Double = 1.5473 'when converting from MGD to CFS, multiply by this number

    ''' <summary>
    ''' Assigns RMile and Elev to every reach of every branch, and the start and headwater values of
    ''' every branch. Branches are taken in rising type order, starting with the mainstem. A side
    ''' branch starts from the RMile and Elev that were copied onto it when its junction reach was
    ''' visited. That value is only in place if the branch it joins was handled in an earlier type
    ''' pass, or earlier in the same pass.
    ''' </summary>
    Public Sub CalcElevRm()

        Dim rId As Integer
        Dim rm, elv As Double

        Try

            With ProjectData
                ' Handling branch types in ascending order is what lets junction values reach each
                ' side branch before that branch is walked.
                For BranchType As enumBranchType = enumBranchType.btMainStem To enumBranchType.btSubBranchMax

                For i As Integer = 1 To .NumBranches
                    If .Branch(i).Type = BranchType Then

                        'Get upstream reach of branch....
                        If BranchType = enumBranchType.btMainStem Then
                            ' The mainstem walk starts at its outlet, the first reach whose
                            ' DSReach is EOM.
                            For j As Integer = 1 To .NumReaches
                                If .Reach(j).DSReach = EOM Then
                                    rId = j
                                    Exit For
                                End If
                            Next
                            ' The mainstem's downstream end is pinned to the project's downstream
                            ' river mile and elevation.
                            .Branch(i).RMile = .DSRMile
                            .Branch(i).Elev = .DSElev
                        Else
                            ' USReach is the top of the branch. The walk below goes upstream, so
                            ' it must begin at the bottom reach.
                            rId = .Branch(i).USReach

                            'Position pointer to last reach in branch so we calculate river miles
                            '   from downstream to upstream.....
                            If .Branch(i).NumReaches > 1 Then
                                ' Steps down NumReaches - 1 times. For example, a 3-reach branch
                                ' goes from the top reach to its DS reach and then to that reach's
                                ' DS reach, which is the branch's lowest reach.
                                For j As Integer = 1 To .Branch(i).NumReaches - 1
                                    rId = .Reach(rId).DSReach
                                Next j
                            End If

                        End If 'BranchType

                        ' rm and elv hold the values at the downstream end of the reach being
                        ' processed, starting from the branch's own start values.
                        rm = .Branch(i).RMile
                        elv = .Branch(i).Elev

                        For j As Integer = 1 To .Branch(i).NumReaches

                            If .Reach(rId).Type = enumReachType.rtStream Then
                                ' Only stream reaches add length and scaled elevation change. For
                                ' example, rm = 10 and Length = 2.5 gives RMile 12.5. Point
                                ' features such as junctions, dams and inflows take the value of
                                ' the reach below them.
                                .Reach(rId).RMile = rm + .Reach(rId).Length
                                ' The elevation change is scaled before it is added. For example,
                                ' elv = 100, DeltaElev = 4 and a scale factor of 1 give an
                                ' upstream Elev of 104.
                                .Reach(rId).Elev = elv + .Reach(rId).DeltaElev * .ScaleFactor.DeltaElev
                            Else
                                .Reach(rId).RMile = rm
                                .Reach(rId).Elev = elv

                                ' A junction hands its RMile and Elev to the first branch whose
                                ' DSReach is this reach. That branch later uses them as its
                                ' starting point.
                                If .Reach(rId).Type = enumReachType.rtBranch Then
                                    For k As Integer = 1 To .NumBranches
                                        If .Branch(k).DSReach = rId Then
                                            .Branch(k).RMile = .Reach(rId).RMile
                                            .Branch(k).Elev = .Reach(rId).Elev
                                            'exit the loop once we find what we need
                                            Exit For
                                        End If
                                    Next k
                                End If
                            End If

                            ' Each reach before the last passes its values up and moves to its
                            ' USReach. The last, topmost reach supplies the branch's headwater
                            ' RMile and Elev.
                            If j < .Branch(i).NumReaches Then
                                rm = .Reach(rId).RMile
                                elv = .Reach(rId).Elev
                                rId = .Reach(rId).USReach
                            Else
                                .Branch(i).Headwater.RMile = .Reach(rId).RMile
                                .Branch(i).Headwater.Elev = .Reach(rId).Elev
                            End If
                        Next j

                    End If
                 Next i
                Next 'BranchType

            End With

            Exit Sub

        Catch ex As Exception
            ' An exception stops the walk, so reaches not yet visited keep their earlier values.
            ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Fills Flow.CalcFlow for every headwater and reach, then sums flow down each branch. The
    ''' inflow at each reach goes into SumFlow, and the outflow at each branch outlet goes into
    ''' Branch.Flow. Branch types are handled from btIntake down, so a side branch's Flow is set
    ''' before the junction that joins it to another branch reads it.
    ''' </summary>
    Public Sub CalcFlow()

        'declare local variables
        Dim dFlow As Double

        Try
            'do all variable assignments afresh on each call

            'set reference to project data
            With ProjectData

                ' Headwater flow is either entered directly or estimated as a factor times
                ' drainage area.
                For i As Integer = 1 To .NumBranches

                    'calculate flow at headwater of branch....
                    If .Branch(i).Headwater.Flow.Type = enumInputType.itInput Then
                        .Branch(i).Headwater.Flow.CalcFlow = .Branch(i).Headwater.Flow.Flow
                    Else
                        ' For example, a factor of 0.5, an area of 20 and all scale factors 1 give
                        ' a headwater CalcFlow of 0.5 * 1 * 20 * 1 = 10.
                        .Branch(i).Headwater.Flow.CalcFlow = .Branch(i).Headwater.Flow.Factor *
                                                             .ScaleFactor.Flow.Factor * .Branch(i).Headwater.Area *
                                                             .ScaleFactor.Area
                    End If

                Next i

                'calculate flow at downstream end of each reach
                '   The flow for branch junction reaches is set to zero

                For r As Integer = 1 To .NumReaches
                    ' CalcFlow here is the flow each reach adds or removes. It is not yet the
                    ' accumulated flow.
                    Select Case .Reach(r).Type
                        Case enumReachType.rtStream, enumReachType.rtTributary
                            If .Reach(r).Flow.Type = enumInputType.itInput Then
                                .Reach(r).Flow.CalcFlow = .Reach(r).Flow.Flow
                            Else
                                .Reach(r).Flow.CalcFlow = .Reach(r).Flow.Factor * .ScaleFactor.Flow.Factor * .Reach(r).Area * .ScaleFactor.Area
                            End If

                        Case enumReachType.rtIntake
                            ' The negative sign makes withdrawals lower the running total. For
                            ' example, a 1 MGD intake contributes -1.5473 cfs.
                            .Reach(r).Flow.CalcFlow = -.Reach(r).Flow.Flow * MGD_CFS

                        Case enumReachType.rtDischarge
                            .Reach(r).Flow.CalcFlow = .Reach(r).Flow.Flow * MGD_CFS

                        Case enumReachType.rtBranch, enumReachType.rtDam
                            'by making these zero, they will drop out when totalling flows below....
                            .Reach(r).Flow.CalcFlow = 0

                        ' Any other reach type keeps whatever CalcFlow it already had.
                        Case Else

                    End Select
                Next r

                'Main loop to calculate flow at downstream end of each reach.
                '   Note that we work upstream to downstream to do this calculation
                '   We calculate flow starting within lower last branch and work back
                '   toward mainstem.

                For BranchType As Integer = enumBranchType.btIntake To enumBranchType.btMainStream Step -1
                    ' Within one branch type, branches are taken in index order.
                    For Branch As Integer = 1 To .NumBranches
                        ' Each matching branch is walked from its top reach down through
                        ' NumReaches reaches, following DSReach.
                        If .Branch(Branch).Type = BranchType Then

                            'always start at the top of each branch.....
                            Dim ReachNum As Integer = .Branch(Branch).USReach

                            'initialize sumflow for upstream reach of the branch
                            .Reach(ReachNum).SumFlow = .Branch(Branch).Headwater.Flow.CalcFlow * .ScaleFactor.Flow.Flow

                            ' On each pass, dFlow starts as this reach's own contribution, and
                            ' SumFlow is then added to it.
                            For j As Integer = 1 To .Branch(Branch).NumReaches

                                'each time into this loop dflow changes based no the description below .....
                                '       which is based on the logic of the original code we inherited
                                Select Case .Reach(ReachNum).Type
                                    Case enumReachType.rtStream, enumReachType.rtTributary
                                        ' Stream and tributary contributions are scaled by
                                        ' ScaleFactor.Flow.Flow, the same factor applied to the
                                        ' headwater flow.
                                        dFlow = .Reach(ReachNum).Flow.CalcFlow * .ScaleFactor.Flow.Flow

                                    Case enumReachType.rtIntake, enumReachType.rtDischarge
                                        ' Intake and discharge flows are already in cfs and are
                                        ' added without extra scaling.
                                        dFlow = .Reach(ReachNum).Flow.CalcFlow

                                    Case enumReachType.rtBranch
                                        ' note: rtjunction and rtdams have been set to 0 before this loop was started
                                        For k As Integer = 1 To .NumBranches
                                            If .Branch(k).DSReach = ReachNum Then
                                                ' A junction adds the outlet flow of the branch that
                                                ' enters it. That flow was set when the
                                                ' lower-numbered type pass finished that branch.
                                                dFlow = .Branch(k).Flow
                                                Exit For
                                            End If
                                        Next k

                                    Case Else
                                        dFlow = 0

                                End Select

                                ' After SumFlow is added, dFlow is the flow leaving the reach's
                                ' downstream end.
                                dFlow += .Reach(ReachNum).SumFlow
                                ' Clamping stops an intake from making the flow negative. For
                                ' example, SumFlow 2 plus an intake of -3.09 gives -1.09, which
                                ' becomes 0.
                                If dFlow < 0 Then dFlow = 0

                                'Check Georgia Soil and Water Limits
                                If j < .Branch(Branch).NumReaches Then
                                    ' The outflow of this reach becomes the SumFlow (inflow) of
                                    ' the next reach down. So SumFlow always means flow at a
                                    ' reach's upstream end.
                                    ReachNum = .Reach(ReachNum).DSReach
                                    .Reach(ReachNum).SumFlow = dFlow

                                    ' The range test covers only stream reaches on branches using
                                    ' veGeorgiaSoil. It is applied to the inflow of the reach just
                                    ' stepped into.
                                    If .Branch(Branch).VelocityEqn = enumVelocityEqn.veGeorgiaSoil Then
                                        If .Reach(ReachNum).Type = enumReachType.rtStream Then
                                            With .Errors.Flow_Soil
                                                If .CheckIt Then
                                                    If dFlow < .LBound OrElse dFlow > .UBound Then
                                                        ' Reach numbers are appended as text followed by ",
                                                        ' ", so a reach can be listed more than once across
                                                        ' repeated runs unless the lists are cleared.
                                                        .ReachList &= ReachNum & ", "
                                                    End If
                                                End If
                                            End With
                                        End If
                                    End If

                                Else
                                    'we are at the end of the branch
                                    .Branch(Branch).Flow = dFlow
                                End If
                            Next j
                        End If
                    Next Branch

                Next BranchType

            End With

            Exit Sub

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the mean of the flow entering reach f and the flow leaving it. For example, SumFlow
    ''' 10 and a downstream flow of 14 give 12. The result depends on SumFlow and Branch.Flow, so it
    ''' is only meaningful after CalcFlow.
    ''' </summary>
    Private Function CalcFlowAvg(BranchNum As Integer, ReachNum As Integer, f As Integer) As Double

        With ProjectData
            'Local procedure notes:
            '   BranchNum = branch that reach f belongs to
            '   ReachNum = position of f within BranchNum
            '   f = current reach number

            Dim DSFlow As Double

            'initialize downstream flow

            If ReachNum < .Branch(BranchNum).NumReaches Then
                ' Inside a branch, the outflow is the SumFlow of the next reach down. At the
                ' branch's last reach, that value does not exist, so the branch's Flow is used
                ' instead.
                DSFlow = .Reach(.Reach(f).DSReach).SumFlow
            Else
                'at branch outlet, use accum flow of branch (DS flow)
                DSFlow = .Branch(BranchNum).Flow
            End If

            'then  average these flows
            Return (.Reach(f).SumFlow + DSFlow) / 2.0#
        End With
    End Function
    ''' <summary>
    ''' Sets Reach(f).NH3Inhibit from the DO in xReach.DOx.CalcDO, which CalcMassBal computes. That
    ''' value must therefore already hold the current reach's DO. Theta.Kinhibit is also overwritten
    ''' on every call, according to the flag.
    ''' </summary>
    Public Sub CalcInhib(f As Integer)

        'if in-stream ammonia inhibition, calc level of inhibition, otherwise, set = 1

        With ProjectData
            If .NH3InhibitFlag = True Then 'in-stream ammonia inhibition
                Dim dDo As Double

                ' With inhibition on, the factor follows 1 - exp(-0.65 * DO) between the two
                ' cut-offs.
                .Theta.Kinhibit = 0.65

                dDo = .xReach.DOx.CalcDO
                ' DO below 0.1 gives full inhibition (0), DO of 10 or more gives none (1), and
                ' values in between follow the curve. For example, DO = 2 gives 1 - e^-1.3, about
                ' 0.73.
                If dDo < 0.1 Then
                    .Reach(f).NH3Inhibit = 0
                ElseIf dDo >= 10 Then
                    .Reach(f).NH3Inhibit = 1
                Else
                    .Reach(f).NH3Inhibit = 1 - Exp(-.Theta.Kinhibit * .xReach.DOx.CalcDO)
                End If
            Else
                ' With the flag off, the factor is fixed at 1, and Kinhibit is still given a
                ' value.
                .Theta.Kinhibit = 10
                .Reach(f).NH3Inhibit = 1
            End If
        End With
    End Sub

    ''' <summary>
    ''' Mixes the flow that enters or leaves at reach f into the running concentrations held in
    ''' xReach. The running concentrations are DO deficit, CBOD, CBOD2, NBOD, NH3 and Substance. qT
    ''' is the flow entering the reach, mT the flow leaving it, and qR the flow added there. Each
    ''' constituent becomes (old * qT + c * qR) / mT. For example, CBOD 2 at qT 10, mixed with input
    ''' CBOD 8 at qR 5 and mT 15, gives (20 + 40) / 15 = 4.
    ''' </summary>
    Public Sub CalcMassBal(BranchNum As Integer, ReachNum As Integer, f As Integer)

        'perform mass balance calcs for each property (DO,CBOD,...)
        'BranchNum = branch that reach f belongs to
        'ReachNum = position of f within BranchNum
        'f = current reach number


        Dim mT As Double
        Dim qT, qR, Fq, c As Double
        Dim ReachType As enumReachType
        Dim BR As Integer

        Try

            With ProjectData
                ReachType = .Reach(f).Type

                'initialize pointers  for branch type
                BR = 0
                ' A junction takes its concentrations from the branch that enters at f. If no
                ' branch matches, the error is reported and BR stays 0.
                If ReachType = enumReachType.rtBranch Then
                    For i As Integer = 1 To .NumBranches
                        If .Branch(i).DSReach = f Then
                            BR = i
                            Exit For
                        End If
                    Next
                    If BR = 0 Then
                        ErrorMsg("Unable to find downstream branch for f = " & f, Nothing)
                    End If
                End If

                'set upstream flow
                qT = .Reach(f).SumFlow

                'initialize downstream flow
                If ReachNum < .Branch(BranchNum).NumReaches Then
                    ' mT is picked the same way as in CalcFlowAvg: the next reach's SumFlow inside
                    ' the branch, or the branch's Flow at its outlet.
                    mT = .Reach(.Reach(f).DSReach).SumFlow
                Else
                    'at branch outlet, use accum flow of branch (DS flow)
                    mT = .Branch(BranchNum).Flow
                End If

                'initialize flow withdrawl/discharge
                If ReachType = enumReachType.rtBranch Then
                    ' qR mirrors the contribution that CalcFlow added at this reach type, so the
                    ' flows balance when nothing has changed since CalcFlow ran.
                    qR = .Branch(BR).Flow
                ElseIf ReachType = enumReachType.rtIntake Or ReachType = enumReachType.rtDischarge Then
                    qR = .Reach(f).Flow.CalcFlow
                Else
                    ' Dams and junction reaches not matched above get CalcFlow 0 here, so they add
                    ' no mass.
                    qR = .Reach(f).Flow.CalcFlow * .ScaleFactor.Flow.Flow
                End If

                'balance flow
                Fq = mT - qT
                ' When the 194 clamp has cut the flow to 0, mT - qT no longer equals an intake's
                ' qR, so this check will report that reach.
                Fq = Abs(qR - Fq)

                If Fq > 0.001 Then
                    ErrorMsg("Flow is not balanced for reach " & f & " in CalcMassBal routine.", Nothing)
                End If

                'set upstream concentration
                Select Case ReachType
                    Case enumReachType.rtStream, enumReachType.rtDischarge, enumReachType.rtTributary
                        ' The DO deficit is mixed using the source's deficit as entered, with no
                        ' scale factor.
                        c = .Reach(f).DoDef

                    Case enumReachType.rtBranch
                        c = .Branch(BR).DoDef

                End Select

                'calc DO and DO deficit mixing
                If mT > 0 And qR > 0 Then
                    ' Mixing needs a positive outflow and a positive added flow. So intakes, dams
                    ' and zero-flow reaches leave every concentration unchanged; only the DOSat
                    ' lookup and CalcDO update run for them.
                    .xReach.DoDef = (.xReach.DoDef * qT + c * qR) / mT
                End If

                'determine appropriate DOSAT
                .xReach.DOSat = .Reach(f).DOSat

                ' A tributary takes its saturation DO from the nearest stream reach above it. If
                ' it reaches the top of the chain first, it uses the branch headwater DOSat.
                If ReachType = enumReachType.rtTributary Then
                    ' For example, if f's USReach is a junction whose USReach is a stream reach,
                    ' the loop moves up one step and then uses that stream reach's DOSat.
                    Dim x As Integer = f
                    Do
                        If .Reach(x).USReach = 0 Then 'multiple headwater branches
                            .xReach.DOSat = .Branch(BranchNum).Headwater.DOSat
                            Exit Do
                        ElseIf .Reach(.Reach(x).USReach).Type = enumReachType.rtStream Then
                            .xReach.DOSat = .Reach(.Reach(x).USReach).DOSat
                            Exit Do
                        End If
                        x = .Reach(x).USReach
                    Loop
                End If

                'compute current DO concentration
                With .xReach
                    ' Current DO is saturation minus deficit. For example, DOSat 8.5 and DoDef 1.2
                    ' give CalcDO 7.3, which CalcInhib reads later.
                    .DOx.CalcDO = .DOSat - .DoDef
                End With

                'set upstream concentration
                Select Case ReachType
                    Case enumReachType.rtStream, enumReachType.rtDischarge, enumReachType.rtTributary
                        Dim ScaleFactor As Double

                        ' Reach concentrations are scaled by the constituent's scale factor, but
                        ' discharge concentrations are used as entered.
                        ScaleFactor = .ScaleFactor.CBOD
                        If ReachType = enumReachType.rtDischarge Then ScaleFactor = 1
                        c = .Reach(f).CBOD * ScaleFactor
                        ' A negative concentration is reported but is still mixed in.
                        If c < 0 Then
                            ErrorMsg("rConc is less than zero for CBOD in CalcMassBal", Nothing)
                        End If

                    Case enumReachType.rtBranch
                        c = .Branch(BR).CBOD
                End Select

                'calc CBOD mixing
                If mT > 0 And qR > 0 Then
                    .xReach.CBOD = (.xReach.CBOD * qT + c * qR) / mT
                End If

                'set upstream concentration
                Select Case ReachType
                    Case enumReachType.rtStream, enumReachType.rtDischarge, enumReachType.rtTributary
                        Dim ScaleFactor As Double

                        ' CBOD2 follows the same scaling and negative-value rule as CBOD, with its
                        ' own scale factor.
                        ScaleFactor = .ScaleFactor.CBOD2
                        If ReachType = enumReachType.rtDischarge Then ScaleFactor = 1
                        c = .Reach(f).CBOD2 * ScaleFactor
                        If c < 0 Then
                            ErrorMsg("rConc is less than zero for CBOD2 in CalcMassBal", Nothing)
                        End If

                    Case enumReachType.rtBranch
                        c = .Branch(BR).CBOD2
                End Select

                'calc CBOD2 mixing
                If mT > 0 And qR > 0 Then
                    .xReach.CBOD2 = (.xReach.CBOD2 * qT + c * qR) / mT
                End If

                'set upstream concentration
                Select Case ReachType
                    Case enumReachType.rtStream, enumReachType.rtDischarge, enumReachType.rtTributary
                        Dim ScaleFactor As Double

                        ' NBOD uses the same pattern, with ScaleFactor.NBOD.
                        ScaleFactor = .ScaleFactor.NBOD
                        If ReachType = enumReachType.rtDischarge Then ScaleFactor = 1
                        c = .Reach(f).NBOD * ScaleFactor
                        If c < 0 Then
                            ErrorMsg("rConc is less than zero for NBOD in CalcMassBal", Nothing)
                        End If

                    Case enumReachType.rtBranch
                        c = .Branch(BR).NBOD
                End Select

                'calc NBOD mixing
                If mT > 0 And qR > 0 Then
                    .xReach.NBOD = (.xReach.NBOD * qT + c * qR) / mT
                End If

                'set upstream concentration
                Select Case ReachType
                    Case enumReachType.rtStream, enumReachType.rtDischarge, enumReachType.rtTributary
                        Dim ScaleFactor As Double

                        ' NH3 uses the same pattern, with ScaleFactor.NH3.
                        ScaleFactor = .ScaleFactor.NH3
                        If ReachType = enumReachType.rtDischarge Then ScaleFactor = 1
                        c = .Reach(f).NH3 * ScaleFactor
                        If c < 0 Then
                            ErrorMsg("rConc is less than zero for NH3 in CalcMassBal", Nothing)
                        End If

                    Case enumReachType.rtBranch
                        c = .Branch(BR).NH3
                End Select

                'calc NH3 mixing
                If mT > 0 And qR > 0 Then
                    .xReach.NH3 = (.xReach.NH3 * qT + c * qR) / mT
                End If

                'set upstream concentration
                Select Case ReachType
                    Case enumReachType.rtStream, enumReachType.rtDischarge, enumReachType.rtTributary
                        Dim ScaleFactor As Double

                        ' Substance uses the same pattern, with ScaleFactor.Substance.
                        ScaleFactor = .ScaleFactor.Substance
                        If ReachType = enumReachType.rtDischarge Then ScaleFactor = 1
                        c = .Reach(f).Substance * ScaleFactor
                        If c < 0 Then
                            ErrorMsg("rConc is less than zero for Substance in CalcMassBal", Nothing)
                        End If

                    Case enumReachType.rtBranch
                        c = .Branch(BR).Substance
                End Select

                'calc Substance mixing
                If mT > 0 And qR > 0 Then
                    .xReach.Substance = (.xReach.Substance * qT + c * qR) / mT
                End If
            End With

            Exit Sub

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Public Sub CalcPartn(f As Integer)
    End Sub

    Public Sub CalcPartnZero()
    End Sub

    ''' <summary>
    ''' Runs the whole calculation. It returns False, before any calculation starts, if a geometry
    ''' check fails, and False if an exception is caught. Silent suppresses the geometry message box
    ''' but not the ErrorMsg calls.
    ''' </summary>
    Friend Function CalcProcess(Optional Silent As Boolean = False) As Boolean

        Try
            'declare local variables
            Dim GeoVar As Boolean = False
            Dim MsgVar As String = ""

            ' Clearing first stops range lists and messages from an earlier run from carrying into
            ' this one.
            ProjectData.Errors.Clear()

            'clear counters for number and type of items
            With ProjectData
                For BN As Integer = 1 To .NumBranches
                    ' The eight per-type counters are reset so the counts below start from zero on
                    ' every run.
                    For ReachType As Integer = 0 To 7
                        .Branch(BN).NumReachType(ReachType) = 0
                    Next
                Next

                'Get branch type counts
                For BranchType As Integer = enumBranchType.btMainStem To enumBranchType.btSubBranchMax
                    For Branch As Integer = 1 To .NumBranches
                        With .Branch(Branch)
                            If .Type = BranchType Then
                                ' Each branch is walked from its top reach down through DSReach,
                                ' counting each reach type it passes.
                                Dim ReachNum As Integer = .USReach
                                For i As Integer = 1 To .NumReaches
                                    .NumReachType(ProjectData.Reach(ReachNum).Type) += 1  'keep track of # of reach types per branch
                                    ReachNum = ProjectData.Reach(ReachNum).DSReach
                                    If ReachNum = EOM Then ReachNum = 0
                                Next
                            End If
                        End With
                    Next
                Next

                ' Project-wide counts are rebuilt from the full reach list, not from the branch
                ' walks. So reaches that belong to no branch are still counted.
                For i As Integer = 0 To 7
                    .NumReachType(i) = 0
                Next


                'Set reach type count for whole program
                For n As Integer = 1 To .NumReaches
                    .NumReachType(.Reach(n).Type) += 1
                Next

                'setup boundary conditions and change units of reach types
                With .Branch(0)
                    ' Branch(0) is set up as a pseudo-branch that covers every reach from reach 1,
                    ' and it carries the project-wide type counts.
                    .USReach = 1
                    .NumReaches = ProjectData.NumReaches

                    'Set reach type count for whole program
                    For i As Integer = 0 To 7
                        .NumReachType(i) = ProjectData.NumReachType(i)
                    Next
                End With

                'Set branch type count for whole program
                For i As Integer = 0 To 11
                    .NumBranchType(i) = 0
                Next
                For n As Integer = 1 To .NumBranches
                    ' Branch counts are indexed by branch type value, which the loop above expects
                    ' to fall within 0 to 11.
                    .NumBranchType(.Branch(n).Type) += 1
                Next

                'Check to see if model geometry is correct
                If .Reach(.Branch(1).NumReaches).DSReach <> EOM Or .Branch(1).DSReach <> EOM Then
                    GeoVar = True
                    MsgVar &= vbCr & "First branch's downstream reach is not EOM."
                End If

                ' Exactly one mainstem branch is allowed; CalcElevRm depends on it to anchor the
                ' downstream river mile.
                If .NumBranchType(enumBranchType.btMainStem) <> 1 Then
                    MsgVar &= vbCr & "There can only be one mainstem branch."
                    GeoVar = True
                End If


                If .NumBranches = 1 And .NumReachType(enumReachType.rtBranch) <> 0 Then
                    GeoVar = True
                    MsgVar &= vbCr & "In a single branch model there should be no 'Branch Junction' reaches."
                End If

                ' Every branch except the mainstem joins through exactly one junction. For
                ' example, 3 branches require 2 junction reaches.
                If .NumBranches <> .NumReachType(enumReachType.rtBranch) + 1 Then
                    GeoVar = True
                    MsgVar &= vbCr & "There is a inconsistency between the number of branches and the number of 'Branch Junction' reaches."
                End If

                'increment over each branch, not branchtype
                'check validity of first reach for each branch
                For Branch As Integer = 1 To .NumBranches
                    With .Branch(Branch)
                        If .NumReaches < 1 Then
                            GeoVar = True
                            MsgVar &= vbCr & "Number of reaches for branch " & Branch & " is <1."

                        End If

                        ' A branch's top reach must have USReach 0. The upstream walk in
                        ' CalcMassBal stops on that value.
                        If ProjectData.Reach(.USReach).USReach <> 0 Then
                            GeoVar = True
                            MsgVar &= vbCr & "Branch " & Branch & " upstream reach should not connect to another reach."
                        End If

                        If Branch > 1 Then
                            'make sure branch is not invalid
                            If .NumReaches < 1 Or .NumReaches > ProjectData.NumReaches Then
                                GeoVar = True
                                MsgVar &= vbCr & "Branch " & Branch & " invalid number of reaches: " & .NumReaches
                            End If
                            If .DSReach = EOM Then
                                GeoVar = True
                                MsgVar &= vbCr & "Branch " & Branch & ": illegal connection; only the mainstem branch can connect to EOM."
                            End If

                            ' AndAlso keeps EOM from being used as a reach index when the junction
                            ' type is tested.
                            If .DSReach <> EOM AndAlso ProjectData.Reach(.DSReach).Type <> enumReachType.rtBranch Then
                                GeoVar = True
                                MsgVar &= vbCr & "Branch " & Branch & " downstream reach at confluence is not a 'Branch Junction' type reach."
                            End If

                            'Check to see if branch DS reaches are the same
                            For BranchID As Integer = Branch + 1 To ProjectData.NumBranches
                                ' Each branch is compared only with higher-numbered branches, so
                                ' each duplicate pair is reported once.
                                If .DSReach = ProjectData.Branch(BranchID).DSReach Then
                                    GeoVar = True
                                    MsgVar &= vbCr & "Branches " & Branch & " and " & BranchID & " have same downstream reach--this is NOT allowed."
                                End If
                            Next
                        End If

                    End With
                Next


                ' With one dam, only the first dam-type reach is compared with Dam(1). With zero
                ' or several dams, each dam's reach type is checked and the counts are compared.
                ' So with no dams, any dam-type reach is reported.
                If .NumDams = 1 Then
                    'assume that only 1 dam is in the model
                    For ReachNum As Integer = 1 To .NumReaches
                        If .Reach(ReachNum).Type = enumReachType.rtDam Then 'pick out a dam reach
                            If .Dam(1).ReachNum <> ReachNum Then
                                GeoVar = True
                                MsgVar &= vbCr & "Dam 1 reach type does not match assigned reach number."
                            End If
                            Exit For
                        End If
                    Next
                Else
                    'multiple dams
                    For Z As Integer = 1 To .NumDams
                        If .Reach(.Dam(Z).ReachNum).Type <> enumReachType.rtDam Then
                            GeoVar = True
                            MsgVar &= vbCr & "Dam " & Z & " is not located at a dam-type reach."
                        End If

                    Next
                    If .NumDams <> .NumReachType(enumReachType.rtDam) Then
                        GeoVar = True
                        MsgVar &= vbCr & "Number of dam reaches is inconsistent with number of dams found in model."
                    End If


                End If
            End With


            'check Geometry validity, and end if there is an error

            If GeoVar Then
                ' All the checks above set GeoVar whenever they add a message, so any message
                ' makes the run fatal.
                MsgVar &= vbCr & vbCr & "Fatal geometry error(s) detected. SolleMex cannot run the model."
            End If

            If MsgVar <> "" And Silent = False Then
                MessageBox.Show("The following problems were found when checking your model's geometry:" & vbCr & MsgVar, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

            If GeoVar Then
                CalcProcess = False
                Exit Function
            End If

            'convert reaeration scaling factors into simpler N2 terms
            With ProjectData
                'Convert reaeration scaling factors into simpler N2 terms
                For Dam As Integer = 1 To .NumDams
                    ' VB.Choose is 1-based. Dam types 1 to 4 get fixed coefficients, and type 5
                    ' keeps the current coefficient. Any other type makes Choose return Nothing,
                    ' which becomes 0 in the Double.
                    .Dam(Dam).Coefficient = VB.Choose(.Dam(Dam).Type, 0.8, 1.05, 0.8, 0.05, .Dam(Dam).Coefficient)
                Next

                ' Pool-riffle types 1 and 2 set a fixed exponent, and type 3 keeps the current
                ' one. Any other value gives 0, in the same way as the dam coefficients.
                .VelocityExponent = VB.Choose(.PoolRiffleType, 0.28, 0.2, .VelocityExponent)

                'only want to put out this msg once
                Dim WroteMsg As Boolean = False
                ' Only the first reach whose K1r is below K1d is reported, and the run continues.
                For Reach As Integer = 1 To ProjectData.NumReaches
                    With ProjectData.Reach(Reach)
                        If .K1r < .K1d And Not WroteMsg Then
                            ErrorMsg("Non-fatal input data error: in reach " & Reach &
                              " the CBOD oxidation rate EXCEEDS the removal rate." & vbCr & vbCr &
                              "The calculations are invalid; correct the data NOW!!", Nothing)

                            WroteMsg = True
                        End If
                    End With
                Next

                ' The calls run in this order. CalcElevRm and CalcFlow fill RMile, Elev, SumFlow
                ' and Branch.Flow, and CalcReaeration then reads each reach's Tot, velocity and
                ' depth.
                CalcAreaSum()
                CalcElevRm()
                CalcSlope()
                CalcFlow()
                CalcDepth()
                CalcVelocity()
                CalcWidth()
                CalcTot()
                CalcReaeration()
                CalcTemp()
                CalcDoDef()

            End With

        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        End Try

        ' A geometry error or a caught exception returns False.
        Return True
    End Function

    ''' <summary>
    ''' Copies temperature-corrected rates for reach f into xReach. Each base rate is multiplied by
    ''' its scale factor and passed to CalcTempCorr with its theta and the reach temperature. X = 2
    ''' skips the K1r-to-KSubstance group. X = 1 computes that group and then returns before K2,
    ''' KSOD and KPR. Any other X computes every rate.
    ''' </summary>
    Public Sub CalcRates(f As Integer, X As Integer)

        Try
            With ProjectData
                'calculate rates for each reach

                'calculate temp corrected rates for each reach
                'note that if correction is done, then it is likely that
                'temperature no longer = to 20

                '(X=0,1,2) indicates whether to calculate reaeration rate only, CBOD rates, or the stream part of NH3 inhibition separately

                'convert temperature to C and apply correction
                .xReach.Temp = .Reach(f).Temp + .ScaleFactor.Temp

                'temp corrected rates theta = 20
                If X = 2 Then GoTo SkipCBOD
                .xReach.K1r = CalcTempCorr(.Reach(f).K1r * .ScaleFactor.K1r, .Theta.K1r, .xReach.Temp)
                .xReach.K1d = CalcTempCorr(.Reach(f).K1d * .ScaleFactor.K1d, .Theta.K1d, .xReach.Temp)
                .xReach.KCBOD2 = CalcTempCorr(.Reach(f).KCBOD2 * .ScaleFactor.Kcbod2, .Theta.Kcbod2, .xReach.Temp)
                .xReach.K3d = CalcTempCorr(.Reach(f).K3d * .ScaleFactor.K3d, .Theta.K3d, .xReach.Temp)
                .xReach.KNH3 = CalcTempCorr(.Reach(f).KNH3 * .ScaleFactor.KNH3, .Theta.Knh3, .xReach.Temp)
                .xReach.KSubstance = CalcTempCorr(.Reach(f).KSubstance * .ScaleFactor.KSubstance, .Theta.Ksubstance, .xReach.Temp)

' X = 2 jumps here, and X = 1 stops here.
SkipCBOD:
                'if X=1, then return to calling sub  after reaeration has been calced
                If X = 1 Then Exit Sub

                ' K2 is corrected from the CalcK2 value that CalcReaeration computed, so
                ' CalcReaeration must already have run.
                .xReach.K2.CalcK2 = CalcTempCorr(.Reach(f).K2.CalcK2 * .ScaleFactor.K2.K2, .Theta.K2, .xReach.Temp)

                .xReach.KSOD = CalcTempCorr(.Reach(f).KSOD * .ScaleFactor.Ksod, .Theta.Ksod, .xReach.Temp)
                .xReach.KPR = CalcTempCorr(.Reach(f).KPR * .ScaleFactor.Kpr, .Theta.Kpr, .xReach.Temp)

            End With

            Exit Sub

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Computes, for each stream reach, the energy slope DETot (scaled elevation drop per unit of
    ''' Tot) and the reaeration rate K2. The rate is either taken from input or computed with the
    ''' equation chosen for the reach's branch. Non-stream reaches get 0 for both. Reaches whose K2
    ''' falls outside the configured bounds are added to the reaeration error list.
    ''' </summary>
    Public Sub CalcReaeration()

        Dim X As Double
        Dim BR As Integer
        Dim Y As Double
        Dim Denom As Double

        Try

            'cycle thru each reach
            With ProjectData
                For R As Integer = 1 To .NumReaches
                    With .Reach(R)
                        'Calc total energy slope
                        If .Type = enumReachType.rtStream Then
                            .DETot = 0
                            ' A Tot of 0 or less leaves DETot at 0, so the division never runs on
                            ' a zero Tot. For example, a scaled drop of 5 over a Tot of 2.5 gives
                            ' 2.
                            If .Tot > 0 Then
                                .DETot = .DeltaElev * ProjectData.ScaleFactor.DeltaElev / .Tot
                            End If
                            If .K2.Type = enumInputType.itInput Then
                                .K2.CalcK2 = .K2.K2
                            Else
                                'calculate reaeration--except for ct=1,2 for stream part of NH3 inhibition calc

                                BR = CalcBN(R)
                                Select Case ProjectData.Branch(BR).ReaerationEqn
                                    Case enumReaerationEqn.reTsivoglou
                                        ' With the escape-coefficient form, K2 = coefficient *
                                        ' scale * DETot. For example, 0.1 * 1 * 2 gives 0.2.
                                        .K2.CalcK2 = .K2.EscCoefficient * ProjectData.ScaleFactor.K2.EscCoefficient * .DETot
                                    Case enumReaerationEqn.reDobbins
                                        'if velocity and depth
                                        If ProjectData.Branch(BR).DepthFlag Then
                                            'calc numerator
                                            X = 0
                                            Y = .Velocity.CalcVelocity * ProjectData.ScaleFactor.Velocity.Velocity
                                            If Y > 0 Then
                                                ' The numerator is the Dobbins coefficient times the
                                                ' square root of the scaled velocity. A velocity of
                                                ' 0 or less leaves it at 0.
                                                X = ProjectData.Branch(BR).DobbinsCoef * Y ^ 0.5
                                            End If

                                            'calc denominator
                                            Denom = 0
                                            Y = .Depth.CalcDepth * ProjectData.ScaleFactor.Depth
                                            If Y > 0 Then
                                                ' The denominator is the scaled depth to the power
                                                ' 1.5. For example, coefficient 10, velocity 1 and
                                                ' depth 4 give 10 * 1 / 8 = 1.25.
                                                Denom = Y ^ 1.5
                                            End If

                                            'calc K2
                                            If Denom = 0 Then
                                                ' A depth of 0 or less gives K2 = 0 instead of
                                                ' dividing by zero.
                                                .K2.CalcK2 = 0
                                            Else
                                                .K2.CalcK2 = X / Denom
                                            End If


                                        Else
                                            'otherwise tsivoglou
                                            .K2.CalcK2 = .K2.EscCoefficient * ProjectData.ScaleFactor.K2.EscCoefficient * .DETot
                                        End If
                                End Select
                            End If
                        Else
                            ' Junctions, dams, intakes and other point reaches have no slope and
                            ' no reaeration.
                            .DETot = 0
                            .K2.CalcK2 = 0
                        End If

                        ' Every reach is checked, so a non-stream reach with K2 = 0 is listed if 0
                        ' is below LBound.
                        If ProjectData.Errors.Reaeration.CheckIt Then
                            If .K2.CalcK2 < ProjectData.Errors.Reaeration.LBound Or .K2.CalcK2 > ProjectData.Errors.Reaeration.UBound Then
                                ProjectData.Errors.Reaeration.ReachList &= R & ", "
                            End If
                        End If
                    End With
                Next R
            End With

            Exit Sub
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

End Class
