' Copies what the main form's controls show into ThisProject.ProjectData, reading text boxes,
' check boxes, option buttons, combo boxes and grids in turn. The copy stops early when there is
' no project or FileName is empty. Midway, the selected branch index is handed to SaveBranch. At
' the end, the list of other project files is rebuilt from the file list view. Any exception stops
' the copy at the failing line and goes to ErrorMsg, so fields assigned before it keep their new
' values. Option Strict Off lets the Object results of IIf and GetCell be assigned to typed fields
' without casts.
Option Strict Off
Option Explicit On

#Disable Warning IDE1006 ' Naming Styles
Partial Public Class frmMain
#Enable Warning IDE1006 ' Naming Styles
    Inherits System.Windows.Forms.Form

    Private Sub SaveForm()
        Try
            ' With no project loaded there is nothing to fill, so the form's contents are left
            ' unsaved.
            If ThisProject Is Nothing Then Exit Sub
            With ThisProject.ProjectData
                ' An empty FileName also ends the method before any field of ProjectData is
                ' changed.
                If FileName = "" Then
                    Exit Sub
                End If


                .Name = txtProjName.Text
                .Description(0) = txtProjDesc1.Text
                .Description(1) = txtProjDesc2.Text
                .Description(2) = txtProjDesc3.Text
                .Description(3) = txtProjDesc4.Text
                .Comments = txtProjComments.Text
                ' SelectedIndex is zero-based, but the stored value is one-based: the first list
                ' item (index 0) is stored as 1, and no selection (-1) stores 0.
                .SoilType = cboSoilType.SelectedIndex + 1

                .SODFlag = chkSOD.Checked
                .CBOD2Flag = chkCBOD2.Checked

                .NetPRFlag = chkPR.Checked
                .ToxicFlag = chkNH3.Checked

                .Substance.Flag = chkSubst1.Checked
                .Substance.Name = txtSubst1Name.Text
                .Substance.Units = txtSubst1Units.Text

                ' CDbl throws on text that is not numeric. The Catch below then ends the save with
                ' the earlier fields already overwritten.
                .DeltaX = CDbl(txtDeltaX.Text)
                .DSRMile = CDbl(txtDSRMile.Text)
                .DSElev = CDbl(txtDSElev.Text)


                ' The index is captured before the selection is cleared, because clearing it sets
                ' SelectedIndex to -1. Reselecting it afterwards returns the combo box to the
                ' branch it showed.
                Dim branchIndex As Integer = cboBranch.SelectedIndex
                cboBranch.SelectedIndex = -1
                SaveBranch(branchIndex)
                cboBranch.SelectedIndex = branchIndex

                ' IIf evaluates both choices and returns an Object, and the implicit conversion
                ' turns it into the enum field.
                .DOSatEqn = IIf(optDOASCE.Checked, enumDOSatEqn.seASCE, enumDOSatEqn.seStdMethods)

                .DOElevFlag = chkDOElev.Checked

                ' Checked in order: None gives doNone, Fixed gives doGlobal, Natural gives
                ' doNatural, and anything else falls through to doByReach.
                .DOStd.Type = IIf(optStdNone.Checked, enumDOStd.doNone, IIf(optStdFixed.Checked, enumDOStd.doGlobal, IIf(optStdNatural.Checked, enumDOStd.doNatural, enumDOStd.doByReach)))

                ' Val returns 0 for text without a leading number instead of throwing, and it
                ' reads only the leading number, so "5.5 mg" gives 5.5.
                .DOStd.MinDO = Val(txtMinDO.Text)
                ' The text box holds a percentage, stored as a fraction: "85" becomes 0.85.
                .DOStd.NaturalMult = Val(txtPctNat.Text) / 100
                .NH3InhibitFlag = chkInhibit.Checked
                .ToxicFlag = chkNH3.Checked

                .VelocityCoefType = IIf(optVelCalc.Checked, enumInputType.itCalc, enumInputType.itInput)
                ' If neither the pool-riffle nor the channel option is checked, the type falls
                ' back to prUser.
                .PoolRiffleType = IIf(optVelPoolRiffle.Checked, enumPoolRiffle.prPoolRiffle, IIf(optVelChannel.Checked, enumPoolRiffle.prChannel, enumPoolRiffle.prUser))
                .VelocityExponent = Val(txtC1Coef.Text)

                'kinetics
                With .Theta
                    Dim r As Integer = 1
                    .K1d = fgKinetics.GetCell(r, 2, Nothing, True)
                    ' K1r is given the same value just assigned to K1d rather than a grid cell of
                    ' its own.
                    .K1r = .K1d
                    .Kcbod2 = fgKinetics.GetCell(r, 2, Nothing, True)
                    .K3d = fgKinetics.GetCell(r, 2, Nothing, True)
                    .K2 = fgKinetics.GetCell(r, 2, Nothing, True)
                    .Ksod = fgKinetics.GetCell(r, 2, Nothing, True)
                    .Kpr = fgKinetics.GetCell(r, 2, Nothing, True)
                    .Knh3 = fgKinetics.GetCell(r, 2, Nothing, True)
                    .Ksubstance = fgKinetics.GetCell(r, 2, Nothing, True)
                End With

                'Scale Factors
                With .ScaleFactor
                    Dim row As Integer = 1

                    .Flow.Flow = fgScaleFactors.GetCell(row, 1, Nothing, True)
                    .Flow.Factor = fgScaleFactors.GetCell(row, 1, Nothing, True)
                    .Area = fgScaleFactors.GetCell(row, 1, Nothing, True)
                    .DOx.DOx = fgScaleFactors.GetCell(row, 1, Nothing, True)
                    .DOx.PctSat = fgScaleFactors.GetCell(row, 1, Nothing, True)
                    .CBOD = fgScaleFactors.GetCell(row, 1, Nothing, True)
                    .CBOD2 = fgScaleFactors.GetCell(row, 1, Nothing, True)
                    .NBOD = fgScaleFactors.GetCell(row, 1, Nothing, True)
                    .NH3 = fgScaleFactors.GetCell(row, 1, Nothing, True)
                    .Substance = fgScaleFactors.GetCell(row, 1, Nothing, True)
                    .Temp = fgScaleFactors.GetCell(row, 1, Nothing, True)
                    .pH = fgScaleFactors.GetCell(row, 1, Nothing, True)
                    .Depth = fgScaleFactors.GetCell(row, 1, Nothing, True)
                    .Velocity.Velocity = fgScaleFactors.GetCell(row, 1, Nothing, True)
                    .Velocity.Coefficient = fgScaleFactors.GetCell(row, 1, Nothing, True)
                    .Velocity.Exponent = fgScaleFactors.GetCell(row, 1, Nothing, True)
                    .K2.K2 = fgScaleFactors.GetCell(row, 1, Nothing, True)
                    .K2.EscCoefficient = fgScaleFactors.GetCell(row, 1, Nothing, True)
                    .Ksod = fgScaleFactors.GetCell(row, 1, Nothing, True)
                    .BotFrac = fgScaleFactors.GetCell(row, 1, Nothing, True)
                    .Kpr = fgScaleFactors.GetCell(row, 1, Nothing, True)
                    .K1d = fgScaleFactors.GetCell(row, 1, Nothing, True)
                    .Kcbod2 = fgScaleFactors.GetCell(row, 1, Nothing, True)
                    .K3d = fgScaleFactors.GetCell(row, 1, Nothing, True)
                    .KNH3 = fgScaleFactors.GetCell(row, 1, Nothing, True)
                    .KSubstance = fgScaleFactors.GetCell(row, 1, Nothing, True)
                End With

                'Bounds
                With fgBounds
                    Dim row As Integer = 1
                    With ThisProject.ProjectData.Errors
                        ' CDbl converts each Object from GetCell; a value that cannot be converted
                        ' throws and ends the save through the Catch.
                        .Depth.LBound = CDbl(fgBounds.GetCell(row, 2, Nothing, False))
                        .Depth.UBound = CDbl(fgBounds.GetCell(row, 3, Nothing, True))
                        .Velocity.LBound = CDbl(fgBounds.GetCell(row, 2, Nothing, False))
                        .Velocity.UBound = CDbl(fgBounds.GetCell(row, 3, Nothing, True))
                        .Reaeration.LBound = CDbl(fgBounds.GetCell(row, 2, Nothing, False))
                        .Reaeration.UBound = CDbl(fgBounds.GetCell(row, 3, Nothing, True))
                        .SODRate.LBound = CDbl(fgBounds.GetCell(row, 2, Nothing, False))
                        .SODRate.UBound = CDbl(fgBounds.GetCell(row, 3, Nothing, True))
                        .SOD.LBound = CDbl(fgBounds.GetCell(row, 2, Nothing, False))
                        .SOD.UBound = CDbl(fgBounds.GetCell(row, 3, Nothing, True))

                        'Checks
                        ' The list positions map to fixed checks: 0 is DODef and 1 is Flow_Soil.
                        .DODef.CheckIt = lstIntegrity.GetItemChecked(0)
                        .Flow_Soil.CheckIt = lstIntegrity.GetItemChecked(1)
                    End With
                End With

                'save other projects in list
                NumOtherProjectFiles = lvFileList.Items.Count
                ' ReDim with upper bound N makes N + 1 slots, and only slots 1 to N are filled, so
                ' slot 0 stays unused. An empty list still yields a one-element array.
                ReDim OtherProjectFiles(NumOtherProjectFiles)

                For i As Integer = 1 To NumOtherProjectFiles
                    ' ListView items are zero-based, so entry i comes from item i - 1, and the
                    ' item's Tag is stored rather than its displayed text.
                    OtherProjectFiles(i) = lvFileList.Items(i - 1).Tag
                Next i

            End With

        Catch ex As Exception
            ' The error is reported but not rethrown, so the caller cannot tell that the save
            ' stopped partway.
            ErrorMsg("", ex)
            Exit Sub
        End Try
    End Sub

End Class
