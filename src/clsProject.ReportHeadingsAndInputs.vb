' Supplies the text cells of the project's tabular stream reports: a column heading, a headwater
' row value and a scale-factor row value for each report variable. Each of the three methods takes
' an enumReportVars value and answers with one Select Case over the shared ProjectData object,
' reading its Substance, its Branch headwaters and its ScaleFactor members. Headings are two texts
' joined by "|". The two data methods return numbers as formatted text, or return labels, empty
' strings or the Dashes placeholder where a variable has no value. The methods share no state of
' their own, so they can be called in any order, but a column stays consistent only when all three
' are asked about the same variable.
Partial Friend Class clsProject

    ''' <summary>
    ''' Placeholder returned by GetReportHW and GetReportSF for any variable their Select Case does
    ''' not list. It is not numeric, so the formatting step at the end of each method leaves it as
    ''' it is.
    ''' </summary>
    Private Const Dashes As String = "- - -"


#Region "GetReportHdg, GetReportHW and GetReportSF"

    ''' <summary>
    ''' Returns the Stream Variable Heading requested
    ''' </summary>
    ''' <param name="VarNum">The requested stream variable</param>
    Friend Function GetReportHdg(ByVal VarNum As enumReportVars) As String
        ' ProjectData is read only by the substance cases, so those headings follow whatever Name
        ' and Units the project's substance has at call time. The other headings are fixed text.
        With ProjectData
            Select Case VarNum

                ' Input variables come first (the Input, Fixed, Coef, Exp, Type and Used members).
                ' Several of them share their text with an output member further down; for
                ' example, TempInput and Temp both give "Temp|°C", so the heading alone does not
                ' tell those columns apart.
                Case enumReportVars.ReachNum
                    Return "Reach|No."

                Case enumReportVars.ReachName
                    Return "Reach|Name"

                Case enumReportVars.BranchName
                    Return "Branch|Name"

                Case enumReportVars.ReachType
                    Return "Reach|Type"

                Case enumReportVars.ReachTypeShort
                    Return "Rch|Type"

                Case enumReportVars.RMile
                    Return "River|Mile"

                Case enumReportVars.Elev
                    Return "Elevation|ft msl"

                Case enumReportVars.Length
                    Return "Length|mi"

                Case enumReportVars.DeltaElev
                    Return "Delta Elev.|ft"

                Case enumReportVars.Slope
                    Return "Slope|ft/mi"

                Case enumReportVars.DepthFixed
                    Return "Depth|Fixed, ft"

                Case enumReportVars.DepthCoef
                    Return "Depth|Coefficient"

                Case enumReportVars.DepthExp
                    Return "Depth|Exponent"

                Case enumReportVars.DepthType
                    Return "Depth|Option"

                Case enumReportVars.DepthUsed
                    Return "Depth|Used, ft"

                Case enumReportVars.FlowFixed
                    Return "Streamflow|Fixed, cfs"

                Case enumReportVars.FlowFactor
                    Return "Stream Yield|cfs/sq mi"

                Case enumReportVars.FlowType
                    Return "Streamflow|Option"

                Case enumReportVars.FlowUsed
                    Return "Streamflow|Used, cfs"

                Case enumReportVars.FlowUsedMgd
                    Return "Flow|mgd"

                Case enumReportVars.VelocityFixed
                    Return "Velocity|Fixed, fps"

                Case enumReportVars.VelocityCoef
                    Return "Velocity|Coefficient"

                Case enumReportVars.VelocityExp
                    Return "Velocity|Exponent"

                Case enumReportVars.VelocityType
                    Return "Velocity|Option"

                Case enumReportVars.VelocityUsed
                    Return "Velocity|Used, fps"

                Case enumReportVars.TempInput
                    Return "Temp|°C"

                Case enumReportVars.pHInput
                    Return "pH|std units"

                Case enumReportVars.DoFixed
                    Return "DO|Fixed, mg/L"

                Case enumReportVars.DoPctSatInput
                    Return "DO|% Sat."

                Case enumReportVars.DoType
                    Return "DO|Option"

                Case enumReportVars.DoUsed
                    Return "DO|mg/L"

                Case enumReportVars.CBODInput
                    Return "CBODu|mg/L"

                Case enumReportVars.CBOD2Input
                    Return "CBODu2|mg/L"

                Case enumReportVars.NBODInput
                    Return "NBODu|mg/L"

                Case enumReportVars.NH3Input
                    Return "TNH3|mg/L"

                Case enumReportVars.SubstanceInput
                    ' Built from the project substance, so a substance named X with units ug/L
                    ' gives "X|ug/L".
                    Return .Substance.Name & "|" & .Substance.Units

                Case enumReportVars.K1dInput
                    Return "K-CBOD|1/day"

                Case enumReportVars.KCBOD2Input
                    Return "K-CBOD2|1/day"

                Case enumReportVars.K3dInput
                    Return "K-NBOD|1/day"

                Case enumReportVars.KNH3Input
                    Return "K-NH3|1/day"

                Case enumReportVars.KSubstanceInput
                    ' The substance rate heading puts "K-" before the substance name and always
                    ' uses 1/day as its units.
                    Return "K-" & .Substance.Name & "|1/day"

                Case enumReportVars.K2Fixed
                    Return "Reaeration|Fixed, 1/day"

                Case enumReportVars.K2Coef
                    Return "Tsivoglou|Esc. Coef."

                Case enumReportVars.K2Used
                    Return "Reaeration|Used, 1/day"

                Case enumReportVars.DeltaElev_Tot
                    Return "dElev/TOT|ft/day"

                Case enumReportVars.DepthOn
                    Return "Depth|On/Off"

                Case enumReportVars.KSODInput
                    Return "SOD|g/m2/d"

                Case enumReportVars.BotFracInput
                    Return "Bottom|Fraction"

                Case enumReportVars.KPRInput
                    Return "Net P/R|mg/L/d"

                ' From here on the cases are output variables computed along the stream, rather
                ' than values entered for it.
                Case enumReportVars.Depth
                    Return "Depth|ft"

                Case enumReportVars.Width
                    Return "Width|ft"

                Case enumReportVars.Area
                    Return "Dr. Area|sq mi"

                Case enumReportVars.SumArea
                    Return "Cum. D.A.|sq mi"

                Case enumReportVars.Inflow
                    Return "Inflow|cfs"

                Case enumReportVars.SumFlow
                    Return "Cum. Flow|cfs"

                Case enumReportVars.Velocity
                    Return "Velocity|fps"

                Case enumReportVars.Tot
                    Return "Travel Time|days"

                Case enumReportVars.SumTot
                    Return "Cum. Time|days"

                Case enumReportVars.Temp
                    Return "Temp|°C"

                Case enumReportVars.DOx
                    Return "DO|mg/L"

                Case enumReportVars.DoDef
                    Return "DO Def.|mg/L"

                Case enumReportVars.DoMin
                    Return "Min DO|mg/L"

                Case enumReportVars.DoMinRMile
                    Return "Min DO|River Mile"

                Case enumReportVars.DoSat
                    Return "DO Sat.|mg/L"

                Case enumReportVars.DoPctSat
                    Return "DO|% Sat."

                Case enumReportVars.CBOD
                    Return "CBODu|mg/L"

                Case enumReportVars.CBOD2
                    Return "CBODu2|mg/L"

                Case enumReportVars.NBOD
                    Return "NBODu|mg/L"

                Case enumReportVars.NH3
                    Return "TNH3|mg/L"

                Case enumReportVars.Substance
                    Return .Substance.Name & "|" & .Substance.Units

                Case enumReportVars.pH
                    Return "pH|std units"

                Case enumReportVars.K1d
                    Return "K-CBOD|1/day"

                Case enumReportVars.KCBOD2
                    Return "K-CBOD2|1/day"

                Case enumReportVars.K3d
                    Return "K-NBOD|1/day"

                Case enumReportVars.NH3Inhibit
                    Return "NBOD Inhibit|Factor"

                Case enumReportVars.KNH3
                    Return "K-TNH3|1/day"

                Case enumReportVars.KSubstance
                    Return "K-" & .Substance.Name & "|1/day"

                Case enumReportVars.ReaerationEqn
                    Return "Reaeration|Option"

                Case enumReportVars.K2
                    Return "Reaeration|1/day"

                Case enumReportVars.KSOD
                    Return "SOD Rate|g/sm/d"

                Case enumReportVars.SOD
                    Return "Reach SOD|mg/L"

                Case enumReportVars.BotFrac
                    Return "Bottom|Fraction"

                Case enumReportVars.KPR
                    Return "Net P/R|mg/L/d"

                ' The DoDef members split the DO deficit by its source, and each source's label
                ' goes in the second part of the heading.
                Case enumReportVars.DoDefCBOD
                    Return "DoDef Part.|CBOD, mg/L"

                Case enumReportVars.DoDefCBOD2
                    Return "DoDef Part.|CBOD2, mg/L"

                Case enumReportVars.DoDefNBOD
                    Return "DoDef Part.|NBOD, mg/L"

                Case enumReportVars.DoDefReaeration
                    Return "DoDef Part.|Reaer., mg/L"

                Case enumReportVars.DoDefSOD
                    Return "DoDef Part.|SOD, mg/L"

                Case enumReportVars.DoDefNetPR
                    Return "DoDef Part.|Net P/R, mg/L"

                ' Calibration headings reuse the first part of the matching output heading and add
                ' "Cal., " before the units.
                Case enumReportVars.CalibrationDepth
                    Return "Depth|Cal., ft"

                Case enumReportVars.CalibrationVelocity
                    Return "Velocity|Cal., fps"

                Case enumReportVars.CalibrationFlow
                    Return "Cum. Flow|Cal., cfs"

                Case enumReportVars.CalibrationTemp
                    Return "Temp|Cal., °C"

                Case enumReportVars.CalibrationDOx
                    Return "DO|Cal., mg/L"

                Case enumReportVars.CalibrationDODef
                    Return "DO Def.|Cal., mg/L"

                Case enumReportVars.CalibrationDOSat
                    Return "DO Sat.|Cal., mg/L"

                Case enumReportVars.CalibrationCBOD
                    Return "CBODu|Cal., mg/L"

                Case enumReportVars.CalibrationCBOD2
                    Return "CBODu2|Cal., mg/L"

                Case enumReportVars.CalibrationNBOD
                    Return "NBODu|Cal., mg/L"

                Case enumReportVars.CalibrationNH3
                    Return "TNH3|Cal., mg/L"

                Case enumReportVars.CalibrationSubstance
                    Return .Substance.Name & "|Cal., " & .Substance.Units

                Case enumReportVars.CalibrationpH
                    Return "pH|Cal., std units"

                Case enumReportVars.DoStd
                    Return "DO Std|mg/L"

                Case enumReportVars.DoStdNatural
                    Return "Nat DO Std|mg/L"

                Case enumReportVars.DoViolation
                    Return "DO Std|Exceeded?"

                Case enumReportVars.CCC_Present
                    Return "CCC Pres.|mg/L"

                Case enumReportVars.CCC_Absent
                    Return "CCC Abs.|mg/L"

                Case enumReportVars.CMC_Present
                    Return "CMC Pres.|mg/L"

                Case enumReportVars.CMC_Absent
                    Return "CMC Abs.|mg/L"

                Case enumReportVars.NH3Violation
                    Return "Criteria|Exceeded?"

                ' Any enum value without a Case gets "UNKNOWN!" rather than an exception, so a
                ' heading that has not been set up shows in the report instead of stopping it.
                Case Else
                    Return "UNKNOWN!"

            End Select
        End With
    End Function

    ''' <summary>
    ''' Returns the headwater data for the requested stream variable
    ''' </summary>
    ''' <param name="VarNum">The requested stream variable</param>
    ''' <param name="BranchNum">The requested branch</param>
    Friend Function GetReportHW(ByVal VarNum As enumReportVars, ByVal BranchNum As Integer) As String
        ' Every Case assigns strRval, Case Else included, so the value is never returned
        ' unassigned.
        Dim strRval As String

        ' BranchNum must be a valid index into ProjectData.Branch. Values come from that branch's
        ' Headwater, with the project-level scale factors applied to the output variables.
        With ProjectData.Branch(BranchNum).Headwater
            Select Case VarNum

                ' These are label columns. ReachType and ReachTypeShort are left blank for the
                ' headwater row.
                Case enumReportVars.ReachNum
                    strRval = "HW"

                Case enumReportVars.ReachName
                    strRval = "Headwater"

                Case enumReportVars.ReachType
                    strRval = ""

                Case enumReportVars.ReachTypeShort
                    strRval = ""

                Case enumReportVars.RMile
                    ' Numeric fields are assigned straight to a String, relying on implicit
                    ' conversion in the current culture. The IsNumeric and CDbl step below parses
                    ' them back in that same culture before formatting.
                    strRval = .RMile

                Case enumReportVars.Elev
                    strRval = .Elev

                Case enumReportVars.Area
                    strRval = .Area

                ' At the headwater the cumulative drainage area is the headwater's own area.
                Case enumReportVars.SumArea
                    strRval = .Area

                Case enumReportVars.FlowFixed
                    strRval = .Flow.Flow

                Case enumReportVars.FlowFactor
                    strRval = .Flow.Factor

                Case enumReportVars.FlowType
                    ' Option columns show the description TypeDesc gives for the stored type
                    ' rather than the raw type value.
                    strRval = TypeDesc(.Flow.Type)

                Case enumReportVars.FlowUsed
                    strRval = .Flow.CalcFlow

                Case enumReportVars.TempInput
                    strRval = .Temp

                Case enumReportVars.DoFixed
                    strRval = .DOx.DOx

                Case enumReportVars.DoPctSatInput
                    strRval = .DOx.PctSat

                Case enumReportVars.DoType
                    strRval = TypeDesc(.DOx.Type)

                Case enumReportVars.DoUsed
                    strRval = .DOx.CalcDO

                Case enumReportVars.CBODInput
                    strRval = .CBOD

                Case enumReportVars.CBOD2Input
                    strRval = .CBOD2

                Case enumReportVars.NBODInput
                    strRval = .NBOD

                Case enumReportVars.NH3Input
                    strRval = .NH3

                Case enumReportVars.SubstanceInput
                    ' The substance value and the project's Substance.Flag both go to OnOff, and
                    ' its result then passes through the same numeric check as every other value.
                    strRval = OnOff(ProjectData.Substance.Flag, .Substance)

                    ' Output variables
                Case enumReportVars.Inflow
                    ' Output values have the project scale factor applied. Inflow and SumFlow give
                    ' the same figure at the headwater: for example, a CalcFlow of 10 cfs with a
                    ' flow factor of 1.5 gives 15, which is shown as "15.00".
                    strRval = .Flow.CalcFlow * ProjectData.ScaleFactor.Flow.Flow

                Case enumReportVars.SumFlow
                    strRval = .Flow.CalcFlow * ProjectData.ScaleFactor.Flow.Flow

                Case enumReportVars.Temp
                    ' The temperature scale factor is added, not multiplied: 20 °C with a factor
                    ' of 2 gives 22, which is shown as "22.0".
                    strRval = .Temp + ProjectData.ScaleFactor.Temp

                Case enumReportVars.DOx
                    strRval = .DOx.CalcDO * ProjectData.ScaleFactor.DOx.DOx

                Case enumReportVars.DoDef
                    ' DODef and DOSat are reported as stored, with no scale factor.
                    strRval = .DODef

                Case enumReportVars.DoSat
                    strRval = .DOSat

                Case enumReportVars.DoPctSat
                    ' Percent saturation uses the unscaled CalcDO, unlike the DOx column. For
                    ' example, a CalcDO of 7 and a DOSat of 8 give 87.5, which is shown as
                    ' "87.50".
                    strRval = .DOx.CalcDO / .DOSat * 100

                Case enumReportVars.CBOD
                    strRval = .CBOD * ProjectData.ScaleFactor.CBOD

                Case enumReportVars.CBOD2
                    strRval = .CBOD2 * ProjectData.ScaleFactor.CBOD2

                Case enumReportVars.NBOD
                    strRval = .NBOD * ProjectData.ScaleFactor.NBOD

                Case enumReportVars.NH3
                    strRval = .NH3 * ProjectData.ScaleFactor.NH3

                Case enumReportVars.Substance
                    ' For the substance, the scale factor is applied before the value is handed to
                    ' OnOff together with the project flag.
                    strRval = OnOff(ProjectData.Substance.Flag, .Substance * ProjectData.ScaleFactor.Substance)

                Case Else
                    ' Variables without a headwater value, such as Velocity or Tot, show the
                    ' Dashes placeholder.
                    strRval = Dashes

            End Select

            ' Only numeric text is reformatted. Labels such as "HW", empty strings, Dashes and
            ' TypeDesc descriptions are returned as assigned. Numbers are first converted
            ' implicitly to text by the Case branches above and then parsed back with CDbl, so the
            ' format chosen here decides the final look.
            If IsNumeric(strRval) Then
                ' The number of decimal places depends on the variable. Lengths, slopes, travel
                ' times, coefficients, exponents and rates get three; the substance uses
                ' scientific notation, so 1500 becomes "1.500e03"; temperatures get one;
                ' everything else gets two.
                Select Case VarNum
                    ' Case ranges such as K1dInput To KPRInput and K1d To KPR are matched against the underlying
                    ' integer values of enumReportVars, not against names. Reordering or inserting
                    ' enum members moves which variables fall into these ranges and get three
                    ' decimals.
                    Case enumReportVars.Tot, enumReportVars.SumTot, enumReportVars.Length, enumReportVars.Slope, enumReportVars.FlowFactor,
                         enumReportVars.VelocityCoef, enumReportVars.VelocityExp, enumReportVars.DepthCoef, enumReportVars.DepthExp,
                         enumReportVars.K1dInput To enumReportVars.KPRInput, enumReportVars.K1d To enumReportVars.KPR
                        strRval = String.Format("{0:0.000}", CDbl(strRval))
                    Case enumReportVars.SubstanceInput, enumReportVars.Substance
                        strRval = String.Format("{0:0.000e00}", CDbl(strRval))
                    Case enumReportVars.ReachNum
                        ' ReachNum uses default number formatting with no fixed decimals.
                        strRval = String.Format("{0}", CDbl(strRval))
                    Case enumReportVars.TempInput, enumReportVars.Temp
                        strRval = String.Format("{0:0.0}", CDbl(strRval))
                    Case Else
                        strRval = String.Format("{0:0.00}", CDbl(strRval))
                End Select
            End If
        End With

        ' The result is either a label, an empty string, Dashes, an OnOff or TypeDesc result, or a
        ' number formatted by the rules above.
        Return strRval
    End Function

    ''' <summary>
    ''' Returns the scale factor data for the requested stream variable
    ''' </summary>
    ''' <param name="VarNum">The requested stream variable</param>
    Friend Function GetReportSF(ByVal VarNum As enumReportVars) As String
        ' As in GetReportHW, every Case assigns strRval, so the value is always set before it is
        ' checked.
        Dim strRval As String

        ' Input and output forms of a variable share one Case, so both columns show the same
        ' factor.
        With ProjectData.ScaleFactor
            Select Case VarNum

                ' These are label columns for the scale-factor row, matching "HW" and "Headwater"
                ' in the headwater row.
                Case enumReportVars.ReachNum
                    strRval = "S.F."

                Case enumReportVars.ReachName
                    strRval = "Scale Factor"

                Case enumReportVars.ReachType
                    strRval = ""

                Case enumReportVars.DepthFixed, enumReportVars.DepthUsed, enumReportVars.Depth
                    strRval = .Depth

                Case enumReportVars.Area, enumReportVars.SumArea
                    strRval = .Area

                Case enumReportVars.FlowFactor
                    ' Stream yield, the velocity coefficient and the velocity exponent each have
                    ' their own factor, separate from the factors for the flow and velocity
                    ' values.
                    strRval = .Flow.Factor

                Case enumReportVars.FlowUsed, enumReportVars.Inflow, enumReportVars.SumFlow
                    strRval = .Flow.Flow

                Case enumReportVars.VelocityFixed, enumReportVars.VelocityUsed, enumReportVars.Velocity
                    strRval = .Velocity.Velocity

                Case enumReportVars.VelocityCoef
                    strRval = .Velocity.Coefficient

                Case enumReportVars.VelocityExp
                    strRval = .Velocity.Exponent

                Case enumReportVars.TempInput, enumReportVars.Temp
                    strRval = .Temp

                Case enumReportVars.DoUsed, enumReportVars.DOx
                    strRval = .DOx.DOx

                Case enumReportVars.DoPctSatInput, enumReportVars.DoPctSat
                    strRval = .DOx.PctSat

                Case enumReportVars.CBODInput, enumReportVars.CBOD
                    strRval = .CBOD

                Case enumReportVars.CBOD2Input, enumReportVars.CBOD2
                    ' For optional components, the factor goes to OnOff together with the matching
                    ' project flag: CBOD2Flag, ToxicFlag, Substance.Flag, SODFlag or NetPRFlag.
                    strRval = OnOff(ProjectData.CBOD2Flag, .CBOD2)

                Case enumReportVars.NBODInput, enumReportVars.NBOD
                    strRval = .NBOD

                Case enumReportVars.NH3Input, enumReportVars.NH3
                    strRval = OnOff(ProjectData.ToxicFlag, .NH3)

                Case enumReportVars.SubstanceInput, enumReportVars.Substance
                    strRval = OnOff(ProjectData.Substance.Flag, .Substance)

                Case enumReportVars.pHInput, enumReportVars.pH
                    strRval = .pH

                Case enumReportVars.K1dInput, enumReportVars.K1d
                    strRval = .K1d

                Case enumReportVars.KCBOD2Input, enumReportVars.KCBOD2
                    strRval = OnOff(ProjectData.CBOD2Flag, .Kcbod2)

                Case enumReportVars.K3dInput, enumReportVars.K3d
                    strRval = .K3d

                Case enumReportVars.KNH3Input, enumReportVars.KNH3
                    strRval = OnOff(ProjectData.ToxicFlag, .KNH3)

                Case enumReportVars.KSubstanceInput, enumReportVars.KSubstance
                    strRval = OnOff(ProjectData.Substance.Flag, .KSubstance)

                Case enumReportVars.K2Used, enumReportVars.K2
                    ' Reaeration has two factors: K2.K2 for the used and output rates, and
                    ' K2.EscCoefficient for the Tsivoglou coefficient column.
                    strRval = .K2.K2

                Case enumReportVars.K2Coef
                    strRval = .K2.EscCoefficient

                Case enumReportVars.KSODInput, enumReportVars.KSOD
                    strRval = OnOff(ProjectData.SODFlag, .Ksod)

                Case enumReportVars.BotFracInput, enumReportVars.BotFrac
                    strRval = OnOff(ProjectData.SODFlag, .BotFrac)

                Case enumReportVars.KPRInput, enumReportVars.KPR
                    strRval = OnOff(ProjectData.NetPRFlag, .Kpr)

                Case enumReportVars.DoViolation, enumReportVars.NH3Violation
                    ' The exceedance columns get an empty string instead of Dashes, and the check
                    ' below skips empty strings.
                    strRval = ""

                Case Else
                    ' Dashes cover every other variable, including Elev, DepthCoef, DepthExp and
                    ' Tot.
                    strRval = Dashes

            End Select

            ' Unlike GetReportHW, every numeric factor gets two decimals, so 1.5 becomes "1.50".
            ' The empty-string test keeps blank cells blank, and non-numeric results such as
            ' Dashes pass through unchanged.
            If strRval <> "" And IsNumeric(strRval) Then strRval = String.Format("{0:0.00}", CDbl(strRval))

            ' The Return inside the With block ends the function with the formatted or label text.
            Return strRval
        End With
    End Function

#End Region

End Class
