' Loads and saves the stream-reach grid on the main form for one branch and one data category at a
' time. LoadStreamCat rebuilds the grid's columns and header for the category chosen in the combo
' boxes, recomputes the project's derived flow, depth, velocity, DO and reaeration values, and
' writes one row per stream reach of the branch. SaveStreamCat walks the same reaches in the same
' order and copies the editable cells back into the reach records. It must be called with the
' branch and category the grid was last loaded with, before the grid is rebuilt for a new
' selection. GetVelocityMethodString turns a reach's velocity settings into a short label.
Imports VB = Microsoft.VisualBasic
Imports C1.Win.FlexGrid
Imports System.IO
Imports System.Runtime.InteropServices

Partial Public Class frmMain

	Inherits System.Windows.Forms.Form

	Private n As Integer

	''' <summary>
	''' Fills the Streams grid.
	''' </summary>
	Private Sub LoadStreamCat()
		' Any exception goes to ErrorMsg, and the grid keeps whatever header and rows were written
		' before the failure.
		Try
			'Fill the Stream grid based on selected Branch and Category

			'Branch
			Dim br As Integer = Me.cboBranch.SelectedIndex

			'Category
			Dim cat As Integer = Me.cboStreamCat.SelectedIndex

			'Clear existing stream rows & columns
			With fgStreams
				' One header row plus NumReachType(rtStream) data rows. The loop below writes one row per
				' stream reach of this branch, and SaveStreamCat reads the same rows back starting
				' at row 1.
				.Rows.Count = ThisProject.ProjectData.Branch(br).NumReachType(clsProject.enumReachType.rtStream) + 1
			End With

			'build the Stream Grid
			Dim row As Integer = 0
			With fgStreams
				'Clear columns and set ComboList property to clear previous setting (for the Branch cell style)
				.Cols.Count = 1
				' Shrinking to one column and growing back to 50 recreates columns 1 to 49, so
				' visibility and read-only settings from the previous category do not carry over.
				' Fifty covers the widest layout, AllData, whose columns run from 0 to 41.
				.Cols.Count = 50
				For x As Integer = 0 To .Cols.Count - 1
					.Cols(x).ComboList = ""
				Next
			End With

			'Setup cell style for data type
			Select Case cat
				' Geometry has no option or calculated column, so no drop-down or read-only column
				' is set. Columns 2 to 4 hold area, length and elevation drop.
				Case enumStreamCat.Geometry
					With Me.fgStreams
						.SetRow(row,
							"Reach|No.", "Reach|Name", "Lateral D.A.|sq mi", "Reach Length|mi", "Delta Elev.|ft")
						Me.lblStreamNote.Text = "Note: reach length must be non-zero."
					End With
				Case enumStreamCat.Depth
					With fgStreams
						' Column 2 is the option drop-down. Column 6 shows the computed depth and
						' is locked, because SaveStreamCat reads only columns 2 to 5 for this
						' category.
						.Cols(2).ComboList = "Fixed|Calculated"
						.SetReadOnlyColumn(6)
						.SetRow(row,
							"Reach|No.", "Reach|Name", "Depth|Option", "Fixed Depth|ft", "Depth|Coefficient", "Depth|Exponent", "Depth|ft")
						Me.lblStreamNote.Text = "Note: each depth is considered to be an average value over the entire reach."
					End With
				Case enumStreamCat.Velocity
					With fgStreams
						.Cols(2).ComboList = "Fixed|Calculated"
						.SetReadOnlyColumn(6)
						.SetRow(row,
							"Reach|No.", "Reach|Name", "Velocity|Option", "Fixed Velocity|fps", "Velocity|Coefficient", "Velocity|Exponent", "Velocity|fps")
						Me.lblStreamNote.Text = "Note: each velocity is considered to be an average value over the entire reach."
					End With
				Case enumStreamCat.WQRecalcPar
					With fgStreams
						.SetRow(row,
						"Reach|No.", "Reach|Name", "Water Temp|°C", "pH|std units")
						Me.lblStreamNote.Text = "Note: no mass balances are computed for these parameters."
					End With
				Case enumStreamCat.Inflows
					With fgStreams
						.Cols(2).ComboList = "Fixed|Calculated"
						.SetReadOnlyColumn(6)
						.SetRow(row,
							"Reach|No.", "Reach|Name", "Lateral Inflow|Option", "Fixed Flow|cfs, +/-", "Lateral D.A.|sq mi", "Stream Yield|cfs/sq mi", "Inflow|cfs")
						Me.lblStreamNote.Text = "Note: lateral inflows for a reach are assumed to enter at the top of the reach."
					End With
				Case enumStreamCat.DOCBODNBOD
					With fgStreams
						.Cols(2).ComboList = "Fixed|Calculated"
						' Here the computed DO is column 5, so the concentration columns 6 to 10
						' after it stay editable.
						.SetReadOnlyColumn(5)
						.SetRow(row,
							"Reach|No.", "Reach|Name", "DO|Option", "Fixed DO|mg/L", "Percent Saturation", "DO|mg/L", "CBODu|mg/L", "CBODu2|mg/L", "NBODu|mg/L", "TNH3|mg/L", ThisProject.ProjectData.Substance.Name & "|" & ThisProject.ProjectData.Substance.Units)
						Me.lblStreamNote.Text = "Note: mass balances of lateral inflows for a reach occur at the top of the reach."
						' Hidden columns keep their cells, and SaveStreamCat still reads them, so
						' a hidden parameter is saved with whatever its cell holds.
						If Not ThisProject.ProjectData.CBOD2Flag Then .Cols(7).Visible = False
						If Not ThisProject.ProjectData.ToxicFlag Then .Cols(9).Visible = False
						If Not ThisProject.ProjectData.Substance.Flag Then .Cols(10).Visible = False
					End With
				Case enumStreamCat.Rates
					With fgStreams
						.SetRow(row,
							"Reach|No.", "Reach|Name", "CBODu|1/day", "CBODu2|1/day", "NBODu|1/day", "TNH3|1/day", ThisProject.ProjectData.Substance.Name & "|1/day")
						Me.lblStreamNote.Text = "Note: rates are considered representative of each entire reach and are base e."
						If Not ThisProject.ProjectData.CBOD2Flag Then .Cols(3).Visible = False
						If Not ThisProject.ProjectData.ToxicFlag Then .Cols(5).Visible = False
						If Not ThisProject.ProjectData.Substance.Flag Then .Cols(6).Visible = False
					End With
				Case enumStreamCat.Reaereation
					With fgStreams
						.Cols(2).ComboList = "Fixed|Calculated"
						.SetReadOnlyColumn(5)
						.SetRow(row,
							"Reach|No.", "Reach|Name", "K2|Option", "Fixed K2|1/day", "Tsivoglou|Esc. Coef.", "Reaeration|1/day", "SOD|g/m2/day", "Bottom Fract.|(0.0 to 1.0)",
							"Net P/R|mg/L/day")
						Me.lblStreamNote.Text = "Note: rates are considered representative of each entire reach."
						' Both the SOD rate and the bottom fraction depend on SODFlag. When the
						' flag is off, SaveStreamCat overwrites them with 0 and 1 for this
						' category.
						If Not ThisProject.ProjectData.SODFlag Then .Cols(6).Visible = False
						If Not ThisProject.ProjectData.SODFlag Then .Cols(7).Visible = False
						If Not ThisProject.ProjectData.NetPRFlag Then .Cols(8).Visible = False
					End With
				Case enumStreamCat.AllData
					With fgStreams
						' AllData layout, traced from the header below: the option drop-downs for
						' depth, velocity, inflow, DO and K2 are at columns 4, 9, 16, 21 and 35.
						' The read-only calculated columns are at 8, 13, 20, 24 and 38, each right
						' after its group's inputs.
						.Cols(4).ComboList = "Fixed|Calculated"
						.SetReadOnlyColumn(8)
						.Cols(9).ComboList = "Fixed|Calculated"
						.SetReadOnlyColumn(13)
						.Cols(16).ComboList = "Fixed|Calculated"
						.SetReadOnlyColumn(20)
						.Cols(21).ComboList = "Fixed|Calculated"
						.SetReadOnlyColumn(24)
						.Cols(35).ComboList = "Fixed|Calculated"
						.SetReadOnlyColumn(38)
						.SetRow(row, "Reach|No.", "Reach|Name", "Reach Length|mi", "Delta Elev.|ft",
							"Depth|Option", "Fixed Depth|ft", "Depth|Coefficient", "Depth|Exponent",
							"Depth, ft|(Method Used)", "Velocity|Option", "Fixed Velocity|fps", "Velocity|Coefficient",
							"Velocity|Exponent", "Velocity|fps", "Water Temp|°C", "pH|std units",
							"Lateral Inflow|Option", "Fixed Flow|cfs, +/-", "Lateral D.A.|sq mi", "Stream Yield|cfs/sq mi",
							"Inflow|cfs", "DO|Option", "Fixed DO|mg/L", "Percent Saturation", "DO|mg/L",
							"CBODu|mg/L", "CBODu2|mg/L", "NBODu|mg/L", "TNH3|mg/L",
							ThisProject.ProjectData.Substance.Name & "|" & ThisProject.ProjectData.Substance.Units,
							"CBODu Rate|1/day", "CBODu2 Rate|1/day", "NBODu Rate|1/day", "TNH3 Rate|1/day",
							ThisProject.ProjectData.Substance.Name & " Rate|1/day",
							"K2|Option", "Fixed K2|1/day", "Tsivoglou|Esc. Coef.", "Reaeration|1/day",
							"SOD Rate|g/m2/day", "Bottom Fract.|(0.0 to 1.0)", "Net P/R Rate|mg/L/day")
						Me.lblStreamNote.Text = "Note: all entries are considered to be 'head of reach' values."
						' Hidden columns follow the same flags as the single-category layouts: 26
						' and 31 are the CBODu2 value and rate, 28 and 33 TNH3, 29 and 34 the
						' substance, 39 and 40 SOD and bottom fraction, and 41 Net P/R.
						If Not ThisProject.ProjectData.CBOD2Flag Then .Cols(26).Visible = False
						If Not ThisProject.ProjectData.ToxicFlag Then .Cols(28).Visible = False
						If Not ThisProject.ProjectData.Substance.Flag Then .Cols(29).Visible = False
						If Not ThisProject.ProjectData.CBOD2Flag Then .Cols(31).Visible = False
						If Not ThisProject.ProjectData.ToxicFlag Then .Cols(33).Visible = False
						If Not ThisProject.ProjectData.Substance.Flag Then .Cols(34).Visible = False
						If Not ThisProject.ProjectData.SODFlag Then .Cols(39).Visible = False
						If Not ThisProject.ProjectData.SODFlag Then .Cols(40).Visible = False
						If Not ThisProject.ProjectData.NetPRFlag Then .Cols(41).Visible = False
					End With
			End Select

			'refresh calculated values
			ThisProject.CalcFlow()
			' The derived values are recomputed before any data row is written, so the read-only
			' columns reflect current inputs. Flow comes first, since the v=cQ^n form labelled in
			' GetVelocityMethodString is a function of flow.
			ThisProject.CalcDepth()
			ThisProject.CalcVelocity()
			ThisProject.CalcDoDef()
			ThisProject.CalcReaeration()

			'select requested branch
			With ThisProject.ProjectData.Branch(br)

				'process current branch only
				For r As Integer = .USReach To .USReach + .NumReaches - 1

					'got a stream?
					With ThisProject.ProjectData.Reach(r)
						' Only stream reaches get a row, matching the row count set above and the
						' walk in SaveStreamCat. Other reach types in the branch are skipped.
						If .Type = clsProject.enumReachType.rtStream Then

							'Load the data into the appropriate columns.
							Select Case cat
								' In every case the value order must match both the header written
								' above and the read order in SaveStreamCat, because the rows
								' carry no field names.
								Case enumStreamCat.Geometry
									Me.fgStreams.SetRow(row,
										r, .Name, .Area, .Length, .DeltaElev)
								Case enumStreamCat.Depth
									' The calculated depth shows the text "No branch depth" when
									' the branch holding reach r has DepthFlag off. IIf evaluates
									' both arms, so CalcDepth is formatted either way.
									fgStreams.SetRow(row,
									r, .Name, clsProject.TypeDesc(.Depth.Type), .Depth.Depth, .Depth.Coefficient, .Depth.Exponent, IIf(ThisProject.ProjectData.Branch(ThisProject.CalcBN(r)).DepthFlag, .Depth.CalcDepth.ToString("0.00"), "No branch depth"))

								Case enumStreamCat.Velocity
									fgStreams.SetRow(row,
									r, .Name, clsProject.TypeDesc(.Velocity.Type), .Velocity.Velocity, .Velocity.Coefficient, .Velocity.Exponent, .Velocity.CalcVelocity.ToString("0.00"))
								Case enumStreamCat.WQRecalcPar
									fgStreams.SetRow(row,
									r, .Name, .Temp, .pH)
								' Lateral area appears in both this category and Geometry, so both
								' grids edit the same .Area field.
								Case enumStreamCat.Inflows
									fgStreams.SetRow(row,
										r, .Name, clsProject.TypeDesc(.Flow.Type), .Flow.Flow, .Area, .Flow.Factor, .Flow.CalcFlow.ToString("0.00"))
								Case enumStreamCat.DOCBODNBOD
									fgStreams.SetRow(row,
										r, .Name, clsProject.TypeDesc(.DOx.Type), .DOx.DOx, .DOx.PctSat, .DOx.CalcDO.ToString("0.00"), .CBOD, .CBOD2, .NBOD, .NH3, .Substance)

								Case enumStreamCat.Rates
									fgStreams.SetRow(row,
										r, .Name, .K1d, .KCBOD2, .K3d, .KNH3, .KSubstance)
								Case enumStreamCat.Reaereation
									fgStreams.SetRow(row,
										r, .Name, clsProject.TypeDesc(.K2.Type), .K2.K2, .K2.EscCoefficient, .K2.CalcK2.ToString("0.00"), .KSOD, .BotFrac, .KPR)

								Case enumStreamCat.AllData
									fgStreams.SetRow(row,
										r, .Name, .Length, .DeltaElev,
										clsProject.TypeDesc(.Depth.Type), .Depth.Depth, .Depth.Coefficient, .Depth.Exponent, .Depth.CalcDepth.ToString("0.00"),
										clsProject.TypeDesc(.Velocity.Type), .Velocity.Velocity, .Velocity.Coefficient, .Velocity.Exponent, .Velocity.CalcVelocity.ToString("0.00"),
										.Temp, .pH,
										clsProject.TypeDesc(.Flow.Type), .Flow.Flow, .Area, .Flow.Factor, .Flow.CalcFlow.ToString("0.00"),
										clsProject.TypeDesc(.DOx.Type), .DOx.DOx, .DOx.PctSat, .DOx.CalcDO.ToString("0.00"), .CBOD, .CBOD2, .NBOD, .NH3, .Substance,
										.K1d, .KCBOD2, .K3d, .KNH3, .KSubstance, clsProject.TypeDesc(.K2.Type), .K2.K2, .K2.EscCoefficient, .K2.CalcK2.ToString("0.00"),
										.KSOD, .BotFrac, .KPR)

							End Select
						End If
					End With
				Next r
			End With

			'display the grid now
			Me.fgStreams.Visible = True
		Catch ex As Exception
			' On an error the Visible = True line is skipped, so the grid keeps its earlier
			' visibility.
			ErrorMsg("", ex)
		End Try
	End Sub

	''' <summary>
	''' Labels are chosen in priority order: a Fixed reach velocity wins, then the branch's Georgia
	''' Soil equation, then the user coefficient, otherwise the prebuilt curve selected by
	''' PoolRiffleType.
	''' </summary>
	Private Function GetVelocityMethodString(r As Integer) As String

		' br is the index CalcBN gives for reach r. It selects the Branch record whose VelocityEqn
		' is checked, while the coefficient shown comes from the reach itself.
		Dim br As Integer = ThisProject.CalcBN(r)
		With ThisProject.ProjectData

			If .Reach(r).Velocity.Type = clsProject.enumInputType.Fixed Then
				Return "Velocity is Fixed"

			ElseIf ThisProject.ProjectData.Branch(br).VelocityEqn = clsProject.enumVelocityEqn.veGeorgiaSoil Then

				Return "Georgia Soil Eqn"

			Else

				If ThisProject.ProjectData.VelocityCoefType = clsProject.enumPreBuildOrUser.User Then

					' For example, a reach coefficient of 0.5 gives "v=cQ^n, User c=0.5".
					Return "v=cQ^n, User c=" & .Reach(r).Velocity.Coefficient
				Else

					' Choose is 1-based: PoolRiffleType 1 gives "v=cQ^n, Channel", 2 gives
					' "v=cQ^n, Pool/Riffle" and 3 the third label. Any other value makes Choose
					' return Nothing, so the function returns a null string.
					Return Choose(ThisProject.ProjectData.PoolRiffleType, "v=cQ^n, Channel", "v=cQ^n, Pool/Riffle", "v=cQ^n, C1=" & ThisProject.ProjectData.VelocityExponent)
				End If
			End If
		End With
	End Function

	'Save the existing Stream grid.
	Private Sub SaveStreamCat(LastSelectedIndex As Integer, LastSelectedCat As Integer)
		' An exception stops the walk part way, so reaches already processed keep their new values
		' and the rest keep their old ones.
		Try
			' A grid with no columns has never been built, so there is nothing to copy back.
			If fgStreams.Cols.Count = 0 Then Exit Sub

			Dim r As Integer 'row
			Dim c As Integer 'column
			' Row 0 is the header, so the first stream reach is in row 1.
			r = 1
			' The previous indices are passed in rather than read from the combo boxes, since the
			' grid still holds the layout of the old selection when the combos already show a new
			' one.
			Dim br As Integer = LastSelectedIndex  'Branch
			Dim cat As Integer = LastSelectedCat  'Category
			With ThisProject.ProjectData.Branch(br)

				'process current branch only
				For i As Integer = .USReach To .USReach + .NumReaches - 1

					'got a stream?
					With ThisProject.ProjectData.Reach(i)
						' Reaches are visited in the same order LoadStreamCat wrote them, one row
						' per stream reach, which keeps row r paired with reach i.
						If .Type = clsProject.enumReachType.rtStream Then
							'all grids start their editable data in the same column
							c = 2

							'save the data from the appropriate columns
							Select Case cat
								' c is passed to every GetCell call, and the reads run left to
								' right through the editable columns. The explicit c += 1 lines
								' elsewhere step over a calculated column that is not saved.
								Case enumStreamCat.Geometry
									.Area = fgStreams.GetCell(r, c, Nothing, False)
									.Length = fgStreams.GetCell(r, c, Nothing, False)
									.DeltaElev = fgStreams.GetCell(r, c, Nothing, False)

								Case enumStreamCat.Depth
									' The option cell is read with clsProject.TypeDesc, the same
									' list LoadStreamCat used to turn the type into text, so the
									' Fixed/Calculated text maps back to a type value.
									.Depth.Type = fgStreams.GetCell(r, c, clsProject.TypeDesc, False)
									.Depth.Depth = fgStreams.GetCell(r, c, Nothing, False)
									.Depth.Coefficient = fgStreams.GetCell(r, c, Nothing, False)
									.Depth.Exponent = fgStreams.GetCell(r, c, Nothing, False)

								Case enumStreamCat.Velocity
									.Velocity.Type = fgStreams.GetCell(r, c, clsProject.TypeDesc, False)
									.Velocity.Velocity = fgStreams.GetCell(r, c, Nothing, False)
									.Velocity.Coefficient = fgStreams.GetCell(r, c, Nothing, False)
									.Velocity.Exponent = fgStreams.GetCell(r, c, Nothing, False)

								Case enumStreamCat.WQRecalcPar
									.Temp = fgStreams.GetCell(r, c, Nothing, False)
									.pH = fgStreams.GetCell(r, c, Nothing, False)

								Case enumStreamCat.Inflows
									.Flow.Type = fgStreams.GetCell(r, c, clsProject.TypeDesc, False)
									.Flow.Flow = fgStreams.GetCell(r, c, Nothing, False)
									.Area = fgStreams.GetCell(r, c, Nothing, False)
									.Flow.Factor = fgStreams.GetCell(r, c, Nothing, False)

								Case enumStreamCat.DOCBODNBOD
									.DOx.Type = fgStreams.GetCell(r, c, clsProject.TypeDesc, False)
									.DOx.DOx = fgStreams.GetCell(r, c, Nothing, False)
									.DOx.PctSat = fgStreams.GetCell(r, c, Nothing, False)
									' Steps over column 5, the computed DO, so CBODu is read from
									' column 6.
									c += 1
									.CBOD = fgStreams.GetCell(r, c, Nothing, False)
									.CBOD2 = fgStreams.GetCell(r, c, Nothing, False)
									.NBOD = fgStreams.GetCell(r, c, Nothing, False)
									.NH3 = fgStreams.GetCell(r, c, Nothing, False)
									.Substance = fgStreams.GetCell(r, c, Nothing, False)

								Case enumStreamCat.Rates
									.K1d = fgStreams.GetCell(r, c, Nothing, False)
									' The grid has a single CBODu rate column, so K1r is set equal
									' to K1d on every save.
									.K1r = .K1d
									.KCBOD2 = fgStreams.GetCell(r, c, Nothing, False)
									.K3d = fgStreams.GetCell(r, c, Nothing, False)
									.KNH3 = fgStreams.GetCell(r, c, Nothing, False)
									.KSubstance = fgStreams.GetCell(r, c, Nothing, False)

								Case enumStreamCat.Reaereation
									.K2.Type = fgStreams.GetCell(r, c, clsProject.TypeDesc, False)
									.K2.K2 = fgStreams.GetCell(r, c, Nothing, False)
									.K2.EscCoefficient = fgStreams.GetCell(r, c, Nothing, False)
									' Steps over the computed K2 in column 5, so the SOD rate is
									' read from column 6.
									c += 1
									.KSOD = fgStreams.GetCell(r, c, Nothing, False)
									.BotFrac = fgStreams.GetCell(r, c, Nothing, False)
									.KPR = fgStreams.GetCell(r, c, Nothing, False)
									' With SOD off, the hidden SOD rate and bottom fraction are
									' forced to 0 and 1 whatever the cells hold. In the same way,
									' the Net P/R rate becomes 0 when NetPRFlag is off.
									If ThisProject.ProjectData.SODFlag = False Then
										.KSOD = 0
										.BotFrac = 1
									End If
									If ThisProject.ProjectData.NetPRFlag = False Then
										.KPR = 0
									End If

								Case enumStreamCat.AllData
									' AllData starts at column 2 with reach length. Lateral area
									' is read later from column 18 in the inflow group, the same
									' column LoadStreamCat fills.
									.Length = fgStreams.GetCell(r, c, Nothing, False)
									.DeltaElev = fgStreams.GetCell(r, c, Nothing, False)
									.Depth.Type = fgStreams.GetCell(r, c, clsProject.TypeDesc, False)
									.Depth.Depth = fgStreams.GetCell(r, c, Nothing, False)
									.Depth.Coefficient = fgStreams.GetCell(r, c, Nothing, False)
									.Depth.Exponent = fgStreams.GetCell(r, c, Nothing, False)
									c += 1 'reach calc depth column

									.Velocity.Type = fgStreams.GetCell(r, c, clsProject.TypeDesc, False)
									.Velocity.Velocity = fgStreams.GetCell(r, c, Nothing, False)
									.Velocity.Coefficient = fgStreams.GetCell(r, c, Nothing, False)
									.Velocity.Exponent = fgStreams.GetCell(r, c, Nothing, False)
									c += 1 'reach calc velocity column

									' After column 13 is skipped, temperature and pH sit at 14 and
									' 15, and the inflow group follows directly at 16.
									.Temp = fgStreams.GetCell(r, c, Nothing, False)
									.pH = fgStreams.GetCell(r, c, Nothing, False)

									.Flow.Type = fgStreams.GetCell(r, c, clsProject.TypeDesc, False)
									.Flow.Flow = fgStreams.GetCell(r, c, Nothing, False)
									.Area = fgStreams.GetCell(r, c, Nothing, False)
									.Flow.Factor = fgStreams.GetCell(r, c, Nothing, False)
									c += 1 'calc flow column

									.DOx.Type = fgStreams.GetCell(r, c, clsProject.TypeDesc, False)
									.DOx.DOx = fgStreams.GetCell(r, c, Nothing, False)
									.DOx.PctSat = fgStreams.GetCell(r, c, Nothing, False)
									c += 1 'calc DO column
									' Concentrations occupy columns 25 to 29, and the rates at 30
									' to 34 follow with no calculated column between them.
									.CBOD = fgStreams.GetCell(r, c, Nothing, False)
									.CBOD2 = fgStreams.GetCell(r, c, Nothing, False)
									.NBOD = fgStreams.GetCell(r, c, Nothing, False)
									.NH3 = fgStreams.GetCell(r, c, Nothing, False)
									.Substance = fgStreams.GetCell(r, c, Nothing, False)
									.K1d = fgStreams.GetCell(r, c, Nothing, False)
									.K1r = .K1d
									.KCBOD2 = fgStreams.GetCell(r, c, Nothing, False)
									.K3d = fgStreams.GetCell(r, c, Nothing, False)
									.KNH3 = fgStreams.GetCell(r, c, Nothing, False)
									.KSubstance = fgStreams.GetCell(r, c, Nothing, False)

									.K2.Type = fgStreams.GetCell(r, c, clsProject.TypeDesc, False)
									.K2.K2 = fgStreams.GetCell(r, c, Nothing, False)
									.K2.EscCoefficient = fgStreams.GetCell(r, c, Nothing, False)
									c += 1 'calc K2 column
									' Column 38 is skipped, leaving SOD, bottom fraction and Net
									' P/R at columns 39 to 41.
									.KSOD = fgStreams.GetCell(r, c, Nothing, False)
									.BotFrac = fgStreams.GetCell(r, c, Nothing, False)
									.KPR = fgStreams.GetCell(r, c, Nothing, False)
							End Select
							' r advances only for stream reaches, mirroring the rows LoadStreamCat
							' created.
							r += 1
						End If
					End With
				Next i
			End With
		Catch ex As Exception
			ErrorMsg("", ex)
		End Try
	End Sub

End Class
