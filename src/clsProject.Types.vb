' Holds the records and enumerations for one project: a river network of branches, reaches and
' dams, plus its shared settings, scale factors, rate multipliers, error limits and report
' choices. Each record is a Structure with an Initialize method that sets its defaults.
' structProject.Initialize calls those methods to build a model with one branch holding one stream
' reach, and it also resets the other-project list kept in modDosag. Reach, Branch and Dam arrays
' are used from index 1, with slot 0 initialised but never counted. Copy gives each array its own
' new instance, so the copy and the source do not share arrays.
Partial Friend Class clsProject
    ''' <summary>
    ''' Assigning one structProject to another copies the scalar fields but shares every array, so
    ''' use Copy to get an independent project.
    ''' </summary>
    Friend Structure structProject
        Public Name As String
        ''' <summary>
        ''' Initialize sizes this and ReportHeading to four lines, indices 0 to 3.
        ''' </summary>
        Public Description() As String
        Public Comments As String
        Public ModelDate As Date
        Public ReportHeading() As String
        Public ReportHeadingLinked As Boolean
        Public SoilType As enumSoilType
        Public DOSatEqn As enumDOSatEqn
        Public DOElevFlag As Boolean
        Public DOStd As structDOStd
        Public DSRMile As Double
        Public DSElev As Double
        Public DeltaX As Double
        Public CBOD2Flag As Boolean
        Public ToxicFlag As Boolean
        Public SODFlag As Boolean
        Public NetPRFlag As Boolean
        Public NH3InhibitFlag As Boolean
        Public VelocityCoefType As enumInputType
        Public PoolRiffleType As enumPoolRiffle
        Public VelocityExponent As Double
        Public Substance As structSubstance
        ''' <summary>
        ''' Counts only the live reaches, from index 1. Slot 0 of Reach is not counted.
        ''' </summary>
        Public NumReaches As Integer
        Public NumBranches As Integer
        ''' <summary>
        ''' Indexed by enumBranchType value, so it needs indices 0 to 11. Initialize sizes it with
        ''' ReDim NumBranchType(11).
        ''' </summary>
        Public NumBranchType() As Integer
        ''' <summary>
        ''' Indexed by enumReachType value, 0 to 7. Each live reach adds one to the entry for its
        ''' Type.
        ''' </summary>
        Public NumReachType() As Integer
        Public NumDams As Integer
        ''' <summary>
        ''' The live entries run from 1 to NumBranches, and the same 1-based scheme holds for Reach
        ''' and Dam.
        ''' </summary>
        Public Branch() As structBranch
        Public Reach() As structReach
        Public Dam() As structDam
        Public ScaleFactor As structScaleFactor
        Public Theta As structTheta
        Public Errors As structErrors
        Public FileName As String
        Public Modified As Boolean
        Public CalFileName As String
        Public CalModified As Boolean
        Public StdFileName As String
        Public StdModified As Boolean
        Public xReach As structReach

        ''' <summary>
        ''' Resets every field to a new model with one main-stem branch that holds one stream reach.
        ''' The order matters: the count arrays must be ReDim'd before they are incremented, and
        ''' Reach(1) must be initialised before its Type is used to count it in the branch.
        ''' </summary>
        Public Sub Initialize()
            Try
                Name = "New Model"
                ' ReDim (3) makes four elements, indices 0 to 3. The loop below blanks all of
                ' them, because ReDim leaves the strings as Nothing.
                ReDim Description(3)
                ReDim ReportHeading(3)
                ReportHeadingLinked = True
                For i As Integer = 0 To 3
                    Description(i) = ""
                    ReportHeading(i) = ""
                Next
                Comments = ""
                ModelDate = Now
                SoilType = enumSoilType.stPiedmont
                DOSatEqn = enumDOSatEqn.seStdMethods
                DOElevFlag = True
                DOStd.Initialize()
                DSRMile = 0
                DSElev = 0
                DeltaX = 0.2
                CBOD2Flag = False
                ToxicFlag = True
                SODFlag = False
                NetPRFlag = False
                NH3InhibitFlag = False
                VelocityCoefType = enumInputType.itInput
                PoolRiffleType = enumPoolRiffle.prChannel
                ' Choose is 1-based on the enum value. prChannel is 1, so it picks 0.28;
                ' prPoolRiffle (2) picks 0.2 and prUser (3) picks 0.25. For prNull (0), Choose
                ' returns Nothing, and CDbl turns that into 0.
                VelocityExponent = CDbl(Choose(PoolRiffleType, 0.28, 0.2, 0.25))
                Substance.Initialize("Arb Subst", Dashes)
                ' ReDim without Preserve zeroes all eight counts before the reach below is
                ' counted.
                ReDim NumReachType(7)
                NumReaches = 1
                ' ReDim (1) makes slots 0 and 1. Slot 0 is given defaults but stays outside
                ' NumReaches and the type counts.
                ReDim Reach(1)
                Reach(0).Initialize(enumReachType.rtStream)
                With Reach(1)
                    .Initialize(enumReachType.rtStream)
                    ' Reach(1) is rtStream (1), so after this line NumReachType(1) is 1 and every
                    ' other entry is 0.
                    NumReachType(.Type) += 1
                End With
                NumBranches = 1
                ReDim Branch(1)
                Branch(0).Initialize()
                ' The branch's own count array was sized by Branch.Initialize, so the increment
                ' below is valid. The branch spans reach 1 to reach 1.
                With Branch(1)
                    .Initialize()
                    .Name = "Main Stem"
                    .NumReaches = 1
                    .NumReachType(Reach(1).Type) += 1
                    .USReach = 1
                    .DSReach = EOM
                End With
                ' Sized 0 to 11 to cover btMainStem through btSubBranchMax. The counts are all
                ' left at zero.
                ReDim NumBranchType(11)
                NumDams = 0
                ScaleFactor.Initialize()
                Theta.Initialize()
                Errors.Initialize()
                FileName = ""
                Modified = False
                CalFileName = ""
                CalModified = False
                StdFileName = ""
                StdModified = False
                ' This resets shared state outside the project, so initialising a project also
                ' empties the other-project file list.
                modDosag.NumOtherProjectFiles = 0
                ' Dam gets a single unused slot 0, which matches NumDams = 0.
                ReDim Dam(0)
                ReDim modDosag.OtherProjectFiles(0)
            Catch ex As Exception
                modCommon.ErrorMsg("", ex)
            End Try
        End Sub

        ''' <summary>
        ''' Makes an independent copy. The value assignment copies every scalar and nested
        ''' structure, and then each array field is replaced with a new array of the same length
        ''' holding the same contents.
        ''' </summary>
        Public Function Copy() As structProject
            Dim prj As structProject
            ' After this line, prj still points at this project's arrays. Each ReDim below gives
            ' prj a fresh array before the contents are copied into it.
            prj = Me
            ReDim prj.Description(Description.Length - 1)
            Array.Copy(Description, prj.Description, Description.Length)
            ReDim prj.ReportHeading(ReportHeading.Length - 1)
            Array.Copy(ReportHeading, prj.ReportHeading, ReportHeading.Length)
            ReDim prj.NumBranchType(NumBranchType.Length - 1)
            Array.Copy(NumBranchType, prj.NumBranchType, NumBranchType.Length)
            ReDim prj.NumReachType(NumReachType.Length - 1)
            Array.Copy(NumReachType, prj.NumReachType, NumReachType.Length)
            ReDim prj.Branch(Branch.Length - 1)
            ' Copies slots 0 through NumBranches inclusive, so Branch must hold at least
            ' NumBranches + 1 entries. Branch.Copy is used because each branch owns a NumReachType
            ' array that a plain element copy would share.
            For i As Integer = 0 To NumBranches
                prj.Branch(i) = Branch(i).Copy()
            Next
            ReDim prj.Reach(Reach.Length - 1)
            ' structReach and structDam hold no array fields, so Array.Copy of these value-type
            ' elements is enough to make independent copies.
            Array.Copy(Reach, prj.Reach, Reach.Length)
            ReDim prj.Dam(Dam.Length - 1)
            Array.Copy(Dam, prj.Dam, Dam.Length)
            Return prj
        End Function
    End Structure

    ''' <summary>
    ''' One branch of the network. USReach and DSReach name its first reach and the reach it joins,
    ''' and NumReaches and NumReachType count the reaches it holds.
    ''' </summary>
    Friend Structure structBranch
        Public Name As String
        Public Type As enumBranchType
        Public NumReaches As Integer
        Public DepthFlag As Boolean
        Public VelocityEqn As enumVelocityEqn
        Public ReaerationEqn As enumReaerationEqn
        Public DobbinsCoef As Double
        Public NumReachType() As Integer
        Public USReach As Integer
        Public DSReach As Integer
        Public Headwater As structHeadwater
        Public Calibration As structCalibration
        Public DoStd As structDOStd
        Public RMile As Double
        Public Elev As Double
        Public Area As Double
        Public Flow As Double
        Public Temp As Double
        Public DoSat As Double
        Public DoDef As Double
        Public DOx As structDO
        Public CBOD As Double
        Public CBOD2 As Double
        Public NBOD As Double
        Public NH3 As Double
        Public Substance As Double
        Public Tot As Double
        Public DoDefPart As structDoDefPart
        Public Pt As PointF

        ''' <summary>
        ''' Does not touch USReach, DSReach, the computed values, DoDefPart or Pt. On a freshly
        ''' ReDim'd element these are zero, and structProject.Initialize sets the reach links
        ''' afterwards.
        ''' </summary>
        Public Sub Initialize()
            Name = "New Branch"
            Type = enumBranchType.btMainStem
            DepthFlag = False
            VelocityEqn = enumVelocityEqn.veGeorgiaSoil
            ReaerationEqn = enumReaerationEqn.reTsivoglou
            DobbinsCoef = 12.9
            ' Same 0 to 7 range as the project's NumReachType, indexed by enumReachType.
            ReDim NumReachType(7)
            NumReaches = 0
            Headwater.Initialize()
            Calibration.Initialize()
            DoStd.Initialize()
        End Sub

        ''' <summary>
        ''' NumReachType is the only array field, so it is the only field that needs a new instance.
        ''' The nested structures are already copied by the value assignment.
        ''' </summary>
        Public Function Copy() As structBranch
            Dim br As structBranch = Me
            ReDim br.NumReachType(NumReachType.Length - 1)
            Array.Copy(NumReachType, br.NumReachType, NumReachType.Length)
            Return br
        End Function
    End Structure

    ''' <summary>
    ''' One reach. It holds the entered inputs; the fields named Calc, Sum, x, Tot and DoMin are set
    ''' elsewhere.
    ''' </summary>
    Friend Structure structReach
        Public Name As String
        Public Type As enumReachType
        Public USReach As Integer
        Public DSReach As Integer
        Public Area As Double
        Public DeltaElev As Double
        Public Length As Double
        Public Depth As structDepth
        Public Flow As structFlow
        Public Velocity As structVelocity
        Public Temp As Double
        Public CBOD As Double
        Public CBOD2 As Double
        Public NBOD As Double
        Public DOx As structDO
        Public pH As Double
        Public NH3 As Double
        Public Substance As Double
        Public BotFrac As Double
        Public DoDefPart As structDoDefPart
        Public xCBOD As Double
        Public xCBOD2 As Double
        Public xNBOD As Double
        Public xPH As Double
        Public xDO As Double
        Public xDoDef As Double
        Public xNH3 As Double
        Public xSubstance As Double
        Public KSOD As Double
        Public KPR As Double
        Public K2 As structReaeration
        Public K1r As Double
        Public K1d As Double
        Public K3d As Double
        Public KNH3 As Double
        Public KSubstance As Double
        Public KCBOD2 As Double
        Public Calibration As structCalibration
        Public DoStd As structDOStd
        Public RMile As Double
        Public SumArea As Double
        Public SumFlow As Double
        Public Elev As Double
        Public NH3Inhibit As Double
        Public DOSat As Double
        Public DoDef As Double
        Public DETot As Double
        Public Tot As Double
        Public DoMin As Double
        Public DoMinRMile As Double
        Public Slope As Double
        Public SumTot As Double
        Public Width As Double
        Public Pt As PointF

        ''' <summary>
        ''' ReachType defaults to rtStream. Type is set first because the load and flow defaults
        ''' below depend on it.
        ''' </summary>
        Public Sub Initialize(Optional ReachType As enumReachType = enumReachType.rtStream)
            Name = "New Reach"
            Type = ReachType
            USReach = 0
            DSReach = EOM
            Area = 1
            DeltaElev = 1
            Length = 1
            Depth.Initialize()
            Velocity.Initialize()
            Flow.Initialize()
            DOx.Initialize()
            CBOD = 3
            CBOD2 = 0
            NBOD = 0.3
            NH3 = 0.3
            ' A discharge gets higher default loads (CBOD 45, NBOD 80, NH3 17.4) and DO of 5.
            ' Discharges and intakes both switch Flow from the calculated type that
            ' Flow.Initialize sets to an entered flow of 0, so they add or remove nothing until a
            ' value is typed in.
            If Type = enumReachType.rtDischarge Then
                CBOD = 45
                NBOD = 80
                NH3 = 17.4
                DOx.DOx = 5
                Flow.Type = enumInputType.itInput
                Flow.Flow = 0
            ElseIf Type = enumReachType.rtIntake Then
                Flow.Type = enumInputType.itInput
                Flow.Flow = 0
            End If
            ' Applies to every reach type. An intake keeps the stream's load defaults of CBOD 3,
            ' NBOD 0.3 and NH3 0.3.
            Temp = 25
            pH = 7
            Substance = 0
            BotFrac = 1
            DoDef = 0
            KSOD = 0
            KPR = 0
            K2.Initialize()
            K1r = 0.3
            K1d = 0.3
            K3d = 0.3
            KNH3 = 0.3
            KSubstance = 0
            Calibration.Initialize()
            DoStd.Initialize()
        End Sub
    End Structure

    ''' <summary>
    ''' Its defaults for Area, Temp, CBOD, NBOD, NH3 and Substance match those of a stream reach.
    ''' </summary>
    Friend Structure structHeadwater
        Public RMile As Double
        Public Elev As Double
        Public Area As Double
        Public Flow As structFlow
        Public Temp As Double
        Public DOx As structDO
        Public DODef As Double
        Public DOSat As Double
        Public CBOD As Double
        Public CBOD2 As Double
        Public NBOD As Double
        Public NH3 As Double
        Public Substance As Double

        Public Sub Initialize()
            RMile = 0
            Elev = 0
            Area = 1
            Flow.Initialize()
            Temp = 25
            DOx.Initialize()
            DODef = 0
            DOSat = 0
            CBOD = 3
            CBOD2 = 0
            NBOD = 0.3
            NH3 = 0.3
            Substance = 0
        End Sub
    End Structure

    ''' <summary>
    ''' The default points at reach 1, the only reach in a new project.
    ''' </summary>
    Friend Structure structDam
        Public Type As enumDamType
        Public Name As String
        Public ReachNum As Integer
        Public Height As Double
        Public Coefficient As Double
        Public WQF As Double

        Public Sub Initialize()
            Type = enumDamType.dtCalibrated
            Name = "New Dam"
            ReachNum = 1
            Height = 10
            Coefficient = 1
            WQF = 1
        End Sub
    End Structure

    ''' <summary>
    ''' Observed values for comparing against results.
    ''' </summary>
    Friend Structure structCalibration
        Public Type As enumReachType
        Public RMile As Double
        Public CBOD As Double
        Public CBOD2 As Double
        Public NBOD As Double
        Public DODef As Double
        Public DOx As Double
        Public NH3 As Double
        Public Substance As Double
        Public Flow As Double
        Public Velocity As Double
        Public Depth As Double
        Public Temp As Double
        Public DOSat As Double
        Public pH As Double

        Public Sub Initialize()
            Type = enumReachType.rtStream
            RMile = 0
            ' NaN marks a value with no observation, so it can be told apart from a measured zero.
            ' Any = comparison with NaN is False, so use Double.IsNaN to test for it.
            CBOD = Double.NaN
            CBOD2 = Double.NaN
            NBOD = Double.NaN
            DODef = Double.NaN
            DOx = Double.NaN
            NH3 = Double.NaN
            Substance = Double.NaN
            Flow = Double.NaN
            Velocity = Double.NaN
            Depth = Double.NaN
            Temp = Double.NaN
            DOSat = Double.NaN
            pH = Double.NaN
        End Sub
    End Structure

    ''' <summary>
    ''' The values here are multipliers held apart from the reach data.
    ''' </summary>
    Friend Structure structScaleFactor
        Public Area As Double
        Public DeltaElev As Double
        Public Depth As Double
        Public Slope As Double
        Public Flow As structFlow
        Public Velocity As structVelocity
        Public K1r As Double
        Public K1d As Double
        Public Kcbod2 As Double
        Public K3d As Double
        Public K2 As structReaeration
        Public Ksod As Double
        Public Kpr As Double
        Public KNH3 As Double
        Public KSubstance As Double
        Public Temp As Double
        Public BotFrac As Double
        Public CBOD As Double
        Public CBOD2 As Double
        Public NBOD As Double
        Public DOx As structDO
        Public pH As Double
        Public NH3 As Double
        Public Substance As Double

        ''' <summary>
        ''' Every factor starts at 1 except Temp, which starts at 0. The Type fields of the nested
        ''' Flow, Velocity, K2 and DOx are not set, so they stay at their default of 0, which is
        ''' itInput.
        ''' </summary>
        Public Sub Initialize()
            Area = 1
            DeltaElev = 1
            Depth = 1
            Slope = 1
            Flow.Flow = 1
            Flow.Factor = 1
            Velocity.Velocity = 1
            Velocity.Coefficient = 1
            Velocity.Exponent = 1
            K1r = 1
            K1d = 1
            Kcbod2 = 1
            K3d = 1
            K2.K2 = 1
            K2.EscCoefficient = 1
            Ksod = 1
            Kpr = 1
            KNH3 = 1
            KSubstance = 1
            Temp = 0
            BotFrac = 1
            CBOD = 1
            CBOD2 = 1
            NBOD = 1
            DOx.DOx = 1
            DOx.PctSat = 1
            pH = 1
            NH3 = 1
            Substance = 1
        End Sub
    End Structure

    ''' <summary>
    ''' Kpr, Ksubstance and Kinhibit default to 1, unlike the other factors.
    ''' </summary>
    Friend Structure structTheta
        Public K1r As Double
        Public K1d As Double
        Public Kcbod2 As Double
        Public K3d As Double
        Public K2 As Double
        Public Ksod As Double
        Public Kpr As Double
        Public Knh3 As Double
        Public Ksubstance As Double
        Public Kinhibit As Double

        Public Sub Initialize()
            K1r = 1.047
            K1d = 1.047
            Kcbod2 = 1.047
            K3d = 1.08
            K2 = 1.024
            Ksod = 1.065
            Kpr = 1
            Knh3 = 1.083
            Ksubstance = 1
            Kinhibit = 1
        End Sub
    End Structure

    ''' <summary>
    ''' One check limit. CheckIt switches the check on, LBound and UBound give the range, and
    ''' ReachList collects the reaches that failed it during a run.
    ''' </summary>
    Friend Structure structBounds
        Public Name As String
        Public CheckIt As Boolean
        Public LBound As Double
        Public UBound As Double
        Public ReachList As String

        ''' <summary>
        ''' The parameters map in order to Name, CheckIt, LBound and UBound. ReachList always starts
        ''' empty.
        ''' </summary>
        Public Sub Initialize(Nm As String, Chk As Boolean, LB As Double, UB As Double)
            Name = Nm
            CheckIt = Chk
            LBound = LB
            UBound = UB
            ReachList = ""
        End Sub
    End Structure

    Friend Structure structErrors
        Public Depth As structBounds
        Public Velocity As structBounds
        Public Reaeration As structBounds
        Public SODRate As structBounds
        Public SOD As structBounds
        Public DODef As structBounds
        Public DONeg As structBounds
        Public DOHigh As structBounds
        Public Flow_Soil As structBounds
        Public DobbinsDepth As structBounds
        Public Reserved As structBounds

        ''' <summary>
        ''' The DO and Dobbins checks are switched on but get 0 for both limits. Reserved is the
        ''' only check created switched off.
        ''' </summary>
        Public Sub Initialize()
            Depth.Initialize("Depth", True, 0.5, 9999)
            Velocity.Initialize("Velocity", True, 0.1, 9999)
            Reaeration.Initialize("Reaeration", True, 0, 5)
            SODRate.Initialize("SODRate", True, 0, 5)
            SOD.Initialize("SOD", True, 0, 5)
            Flow_Soil.Initialize("Flow", True, 0.1, 100)
            DODef.Initialize("DoDEF", True, 0, 0)
            DOHigh.Initialize("DoHigh", True, 0, 0)
            DONeg.Initialize("DoNeg", True, 0, 0)
            DobbinsDepth.Initialize("Dobbins", True, 0, 0)
            Reserved.Initialize("Reserved", False, 0, 0)
        End Sub

        ''' <summary>
        ''' Empties the reach lists that the run fills. Names, check flags and limits are kept.
        ''' </summary>
        Public Sub Clear()
            ' The reach lists of DOHigh, DONeg and Reserved are not emptied here.
            Depth.ReachList = ""
            Velocity.ReachList = ""
            Reaeration.ReachList = ""
            SODRate.ReachList = ""
            SOD.ReachList = ""
            DODef.ReachList = ""
            Flow_Soil.ReachList = ""
            DobbinsDepth.ReachList = ""
        End Sub
    End Structure

    ''' <summary>
    ''' Flag is always reset to False. Name and Units come from the caller; structProject.Initialize
    ''' passes "Arb Subst" and Dashes.
    ''' </summary>
    Friend Structure structSubstance
        Public Flag As Boolean
        Public Name As String
        Public Units As String

        Public Sub Initialize(ThisName As String, ThisUnits As String)
            Flag = False
            Name = ThisName
            Units = ThisUnits
        End Sub
    End Structure

    ''' <summary>
    ''' Type decides which limit applies. MinDO defaults to 5 and NaturalMult to 0.9.
    ''' </summary>
    Friend Structure structDOStd
        Public Type As enumDOStd
        Public MinDO As Double
        Public NaturalMult As Double
        Public SpecialFlag As Boolean
        Public CalcMinDO As Double
        Public Notes As String

        Public Sub Initialize()
            Type = enumDOStd.doGlobal
            MinDO = 5
            SpecialFlag = False
            CalcMinDO = 0
            NaturalMult = 0.9
            Notes = ""
        End Sub
    End Structure

    ''' <summary>
    ''' Depth, Flow, Velocity, DO and Reaeration all pair a Type with an entered value, input
    ''' coefficients and a Calc result field that starts at 0.
    ''' </summary>
    Friend Structure structDepth
        Public Type As enumInputType
        Public Depth As Double
        Public Coefficient As Double
        Public Exponent As Double
        Public CalcDepth As Double

        Public Sub Initialize()
            Type = enumInputType.itInput
            Depth = 1
            Coefficient = 0
            Exponent = 0
            CalcDepth = 0
        End Sub
    End Structure

    ''' <summary>
    ''' Unlike its sibling records, this one defaults to itCalc, so a new stream reach or headwater
    ''' does not use its entered Flow of 0.
    ''' </summary>
    Friend Structure structFlow
        Public Type As enumInputType
        Public Flow As Double
        Public Factor As Double
        Public CalcFlow As Double

        Public Sub Initialize()
            Type = enumInputType.itCalc
            Flow = 0
            Factor = 0.5
            CalcFlow = 0
        End Sub
    End Structure

    ''' <summary>
    ''' Defaults to itInput with an entered velocity of 0.5.
    ''' </summary>
    Friend Structure structVelocity
        Public Type As enumInputType
        Public Velocity As Double
        Public Coefficient As Double
        Public Exponent As Double
        Public CalcVelocity As Double

        Public Sub Initialize()
            Type = enumInputType.itInput
            Velocity = 0.5
            Coefficient = 0.3
            Exponent = 0.5
            CalcVelocity = 0
        End Sub
    End Structure

    ''' <summary>
    ''' Defaults to an entered DO of 6; PctSat starts at 90.
    ''' </summary>
    Friend Structure structDO
        Public Type As enumInputType
        Public DOx As Double
        Public PctSat As Double
        Public CalcDO As Double

        Public Sub Initialize()
            Type = enumInputType.itInput
            DOx = 6
            PctSat = 90
            CalcDO = 0
        End Sub
    End Structure

    ''' <summary>
    ''' Defaults to an entered K2 of 1; EscCoefficient starts at 0.11.
    ''' </summary>
    Friend Structure structReaeration
        Public Type As enumInputType
        Public K2 As Double
        Public EscCoefficient As Double
        Public CalcK2 As Double

        Public Sub Initialize()
            Type = enumInputType.itInput
            K2 = 1
            EscCoefficient = 0.11
            CalcK2 = 0
        End Sub
    End Structure

    ''' <summary>
    ''' Values run from 0 (stNull) to 5. The new-project default is stPiedmont (4).
    ''' </summary>
    Friend Enum enumSoilType
        stNull
        stAtlantic
        stCoastal
        stSandHills
        stPiedmont
        stBlueRidge
    End Enum

    ''' <summary>
    ''' Values 0 to 11 index NumBranchType. The two aliases at the end reuse the values 11 and 0.
    ''' </summary>
    Friend Enum enumBranchType
        btMainStem
        btBranch
        btSubBranch
        btSubBranch2
        btSubBranch3
        btSubBranch4
        btSubBranch5
        btSubBranch6
        btSubBranch7
        btSubBranch8
        btSubBranch9
        btSubBranchMax
        ' The loops over branch types run from btIntake down to btMainStream.
        btIntake = btSubBranchMax
        btMainStream = btMainStem
    End Enum

    ''' <summary>
    ''' itInput is 0, so a Type field left unset in any record reads as itInput.
    ''' </summary>
    Friend Enum enumInputType
        itInput
        itCalc
        ' TypeDesc(0), "Fixed", is the entered value.
        Fixed = itInput
    End Enum

    ''' <summary>
    ''' Depth, DO and velocity coefficient types are enumInputType values; these names are the
    ''' entered (user) value, itInput.
    ''' </summary>
    Friend Enum enumDepthType
        dtEnter = enumInputType.itInput
    End Enum

    Friend Enum enumDOxType
        dxEnter = enumInputType.itInput
    End Enum

    Friend Enum enumPreBuildOrUser
        User = enumInputType.itInput
    End Enum

    ''' <summary>
    ''' The part of the rates CalcRates computes: 1 and 2 compute only part of them, FlowThru (0)
    ''' all of them.
    ''' </summary>
    Friend Enum enumCalcRatesType
        FlowThru = 0
    End Enum

    ''' <summary>
    ''' Choose in structProject.Initialize depends on these values. prChannel, prPoolRiffle and
    ''' prUser must stay 1, 2 and 3.
    ''' </summary>
    Friend Enum enumPoolRiffle
        prNull
        prChannel
        prPoolRiffle
        prUser
    End Enum

    ''' <summary>
    ''' Values 0 to 7 index both NumReachType arrays. rtNull0 and rtNull bracket the real types.
    ''' </summary>
    Friend Enum enumReachType
        rtNull0
        rtStream
        rtIntake
        rtDischarge
        rtTributary
        rtBranch
        rtDam
        rtNull
    End Enum

    Friend Enum enumVelocityEqn
        veNull
        veGeorgiaSoil
        veCQN
    End Enum

    Friend Enum enumReaerationEqn
        reNull
        reTsivoglou
        reDobbins
    End Enum

    Friend Enum enumDOSatEqn
        seNull
        seASCE
        seStdMethods
    End Enum

    Friend Enum enumDOStd
        doNone
        doGlobal
        doByReach
        doNatural
        doSpecial
    End Enum

    ''' <summary>
    ''' dtCalibrated (5) is the default for a new dam.
    ''' </summary>
    Friend Enum enumDamType
        dtNull
        dtBroad
        dtSharpSlope
        dtSharpVert
        dtSluice
        dtCalibrated
    End Enum

    Public Enum enumReports
        GeneralInput
        BranchInput
        StructureInput
        GeometryInput
        FlowInput
        DecayInput
        ReaerationInput
        WaterQualityInput
        IntakesDischargesInput
        CalibrationInput
        AllDataInput
        CalculatedReachRpt
        WastewaterRpt
        ProcessedReachRpt
        DecayRatesRpt
        ReaerationRpt
        AmmoniaRpt
        DoSummaryRpt
        Geometry
        Hydraulics
        WaterQuality
        DoSummary
        DecayRates
        Reaeration
        Ammonia
        DoDefPart
        Custom
    End Enum

    ''' <summary>
    ''' The aliases at the end share values with the members they name, so a Select Case cannot
    ''' handle ComputedDO14 apart from SumArea, CBODu apart from Depth, or ToxLimit apart from
    ''' NH3Violation.
    ''' </summary>
    Public Enum enumReportVars
        ReachNum
        ReachName
        BranchName
        ReachType
        ReachTypeShort
        RMile
        Elev
        Length
        DeltaElev
        Slope
        Area
        SumArea
        DepthFixed
        DepthCoef
        DepthExp
        DepthType
        DepthUsed
        FlowFixed
        FlowFactor
        FlowType
        FlowUsed
        FlowUsedMgd
        VelocityFixed
        VelocityCoef
        VelocityExp
        VelocityType
        VelocityUsed
        TempInput
        pHInput
        DoFixed
        DoPctSatInput
        DoType
        DoUsed
        CBODInput
        CBOD2Input
        NBODInput
        NH3Input
        SubstanceInput
        K1dInput
        KCBOD2Input
        K3dInput
        KNH3Input
        KSubstanceInput
        ReaerationEqn
        K2Fixed
        K2Coef
        K2Used
        DeltaElev_Tot
        DepthOn
        KSODInput
        BotFracInput
        KPRInput
        Depth
        Width
        Inflow
        SumFlow
        Velocity
        Tot
        SumTot
        Temp
        pH
        DOx
        DoDef
        DoMin
        DoMinRMile
        DoSat
        DoPctSat
        CBOD
        CBOD2
        NBOD
        NH3
        Substance
        K1d
        KCBOD2
        K3d
        NH3Inhibit
        KNH3
        KSubstance
        K2
        KSOD
        SOD
        BotFrac
        KPR
        DoDefCBOD
        DoDefCBOD2
        DoDefNBOD
        DoDefReaeration
        DoDefSOD
        DoDefNetPR
        CalibrationDepth
        CalibrationVelocity
        CalibrationFlow
        CalibrationTemp
        CalibrationDOx
        CalibrationDODef
        CalibrationDOSat
        CalibrationCBOD
        CalibrationCBOD2
        CalibrationNBOD
        CalibrationNH3
        CalibrationSubstance
        CalibrationpH
        DoStd
        DoStdNatural
        DoViolation
        CCC_Present
        CCC_Absent
        CMC_Present
        CMC_Absent
        NH3Violation
        Null
        ' The custom table variables run from ReachNum to ComputedDO14 and from CBODu to
        ' ToxLimit.
        ComputedDO14 = SumArea
        CBODu = Depth
        ToxLimit = NH3Violation
    End Enum

    Public Enum enumReportReachBranch
        Reach
        Branch
    End Enum

    Friend Enum enumAdjacentReach
        arUpstream
        arDownstream
    End Enum

    ''' <summary>
    ''' Reaches and branches each carry one of these. The six fields share names with the DoDef
    ''' report variables.
    ''' </summary>
    Friend Structure structDoDefPart
        Public CBOD As Double
        Public CBOD2 As Double
        Public NBOD As Double
        Public Reaeration As Double
        Public SOD As Double
        Public NetPR As Double
    End Structure

    ''' <summary>
    ''' Has no Initialize, so all five fields start at 0 when declared.
    ''' </summary>
    Friend Structure structSoil
        Public Bo As Double
        Public Qa As Double
        Public Sb As Double
        Public Ac As Double
        Public Ld As Double
    End Structure
End Class
