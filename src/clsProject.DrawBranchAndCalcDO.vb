' Computes and draws a stream network made of branches, each a chain of reaches linked by DSReach
' and USReach indices, all held in ProjectData. DrawBranch draws one branch on a row and then
' calls itself for every branch that joins it. The Calc routines fill in derived values:
' accumulated area, depth, dissolved-oxygen saturation and deficit, dam reaeration and minimum-DO
' standards. CalcAreaSum, CalcDepth and CalcDoDef visit branch types from btSubBranchMax down to
' 0, so a joining branch is finished before the branch it flows into reads its results. CalcDam
' reads and updates the running oxygen values kept in xReach, so the caller must set xReach before
' calling it.
Imports System.IO
Imports C1.Win.FlexGrid
Imports SolleMex.clsProject
Imports Microsoft.VisualBasic.FileIO.FileSystem

Partial Friend Class clsProject

	''' <summary>
	''' Height in user units of the tributary, intake and discharge symbols that DrawBranch draws
	''' above a reach.
	''' </summary>
	Friend Const MAX_DAM_HT As Double = 15.0#

	''' <summary>
	''' Draws branch BranchNum on row level, starting at StartX, then draws and recurses into each
	''' branch whose DSReach lies inside it. Along the way it widens the xmax and ymax extents and
	''' stores label points in Reach().Pt and Branch().Pt. The level field is raised for every child
	''' and never lowered here, so each joining branch, and all of its own children, gets a new row
	''' below the rows already drawn. The caller therefore has to set level and the extents before
	''' the first call.
	''' </summary>
	Private Sub DrawBranch(ByVal picNetwork As PictureBox, ByVal DispNames As Boolean, ByVal DispTribs As Boolean, ByVal DispIntakes As Boolean, ByVal DispDams As Boolean, ByVal SelectedBranch As Integer, ByVal SelectedReach As Integer, ByVal g As Graphics, ByVal BranchNum As Integer, ByVal StartX As Double)

		'Recursive function to draw the stream network

		Dim b, tmp_level As Integer
		Dim i As Integer
		Dim TextX, TextY As Double
		Dim TextString As String
		Dim charSize As SizeF
		Dim DamWidth As Double
		Dim HGap As Double
		Dim Wid As Double
		Dim x, y As Double
		Dim ArrowX As Double
		Dim s As Double
		Dim SelectReach, SelectBranch As Boolean

		Try

			' The font is made once; later calls, the recursive ones too, keep the one already set.
			If picNetwork.Font.OriginalFontName <> "Arial" OrElse picNetwork.Font.SizeInPoints <> 8 Then picNetwork.Font = New Font("Arial", 8)
			With ScaledPicture
				charSize = g.MeasureString("X", picNetwork.Font)
				' Symbol widths are the width of one "X" in the current font, turned into user
				' units, so the symbols keep a fixed on-screen size at any zoom.
				DamWidth = .ScaleDistX(charSize.Width, modCommon.clsScaledPicture.ScaleUnits.PixelsToUser)

				HGap = 75.0#
				' Row spacing grows from 75 to 160 user units when names are shown, because the
				' rotated reach labels get longer.
				If DispNames Then HGap = HGap + 85.0#

				With ProjectData.Branch(BranchNum)

					x = StartX
					xmax = Max(xmax, x)
					' Each row sits HGap below the one before it, starting at 60, so level 2 with
					' names shown is drawn at y = 60 + 2 * 160 = 380.
					y = 60 + (level * HGap)

					g.DrawLine(Pens.Black, ScaledPicture.ScalePt(x, y - 5.0#, modCommon.clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScalePt(x, y + 5.0#, modCommon.clsScaledPicture.ScaleUnits.UserToPixels))

					' Reaches are walked from the highest index down to USReach, so the reach at
					' USReach + NumReaches - 1 starts at StartX. Each reach is a red segment of
					' its own Length, ending in a black tick.
					For b = .USReach + .NumReaches - 1 To .USReach Step -1
						g.DrawLine(Pens.Red, ScaledPicture.ScalePt(x, y, modCommon.clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScalePt(x + ProjectData.Reach(b).Length, y, modCommon.clsScaledPicture.ScaleUnits.UserToPixels))
						x = x + ProjectData.Reach(b).Length
						g.DrawLine(Pens.Black, ScaledPicture.ScalePt(x, y + 5.0#, modCommon.clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScalePt(x, y - 5.0#, modCommon.clsScaledPicture.ScaleUnits.UserToPixels))
						ymax = Max(ymax, y + 5.0#)
						' A tributary is drawn as a green ellipse above the tick, DamWidth wide
						' and MAX_DAM_HT tall, joined to the tick by a short stem.
						If DispTribs And ProjectData.Reach(b).Type = enumReachType.rtTributary Then
							g.DrawEllipse(Pens.Green, New RectangleF(ScaledPicture.ScalePt(x - (DamWidth / 2.0#), y - 25.0#, modCommon.clsScaledPicture.ScaleUnits.UserToPixels), New SizeF(CType(ScaledPicture.ScaleDistX(DamWidth, modCommon.clsScaledPicture.ScaleUnits.UserToPixels), Single), CType(ScaledPicture.ScaleDistY(MAX_DAM_HT, modCommon.clsScaledPicture.ScaleUnits.UserToPixels), Single))))
							g.DrawLine(Pens.Green, ScaledPicture.ScalePt(x, y - 5.0#, modCommon.clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScalePt(x, y - 10.0#, modCommon.clsScaledPicture.ScaleUnits.UserToPixels))
						End If
						' An intake is drawn as a magenta triangle whose point is at y - 25,
						' joined to the reach by a stem.
						If DispIntakes And ProjectData.Reach(b).Type = enumReachType.rtIntake Then
							g.DrawLine(Pens.Magenta, ScaledPicture.ScalePt(x, y - 25.0#, modCommon.clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScalePt(x + (DamWidth / 2.0#), y - MAX_DAM_HT, modCommon.clsScaledPicture.ScaleUnits.UserToPixels))
							g.DrawLine(Pens.Magenta, ScaledPicture.ScalePt(x + (DamWidth / 2.0#), y - MAX_DAM_HT, modCommon.clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScalePt(x - (DamWidth / 2.0#), y - MAX_DAM_HT, modCommon.clsScaledPicture.ScaleUnits.UserToPixels))
							g.DrawLine(Pens.Magenta, ScaledPicture.ScalePt(x - (DamWidth / 2.0#), y - MAX_DAM_HT, modCommon.clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScalePt(x, y - 25.0#, modCommon.clsScaledPicture.ScaleUnits.UserToPixels))
							g.DrawLine(Pens.Magenta, ScaledPicture.ScalePt(x, y - 25.0#, modCommon.clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScalePt(x, y - 5.0#, modCommon.clsScaledPicture.ScaleUnits.UserToPixels))
						End If
						' A discharge uses the same triangle turned over, with its point on the
						' reach at y - 5.
						If DispIntakes And ProjectData.Reach(b).Type = enumReachType.rtDischarge Then
							g.DrawLine(Pens.Magenta, ScaledPicture.ScalePt(x, y - 5.0#, modCommon.clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScalePt(x + (DamWidth / 2.0#), y - MAX_DAM_HT, modCommon.clsScaledPicture.ScaleUnits.UserToPixels))
							g.DrawLine(Pens.Magenta, ScaledPicture.ScalePt(x + (DamWidth / 2.0#), y - MAX_DAM_HT, modCommon.clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScalePt(x - (DamWidth / 2.0#), y - MAX_DAM_HT, modCommon.clsScaledPicture.ScaleUnits.UserToPixels))
							g.DrawLine(Pens.Magenta, ScaledPicture.ScalePt(x - (DamWidth / 2.0#), y - MAX_DAM_HT, modCommon.clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScalePt(x, y - 5.0#, modCommon.clsScaledPicture.ScaleUnits.UserToPixels))
							g.DrawLine(Pens.Magenta, ScaledPicture.ScalePt(x, y - 5.0#, modCommon.clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScalePt(x, y - 25.0#, modCommon.clsScaledPicture.ScaleUnits.UserToPixels))
						End If
						' A dam is drawn as a red trapezoid standing on the reach, narrower at the
						' top.
						If DispDams And ProjectData.Reach(b).Type = enumReachType.rtDam Then
							g.DrawLine(Pens.Red, ScaledPicture.ScalePt(x - (DamWidth / 2.0#), y - 5.0#, modCommon.clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScalePt(x - (DamWidth / 4.0#), y - 25.0#, modCommon.clsScaledPicture.ScaleUnits.UserToPixels))
							g.DrawLine(Pens.Red, ScaledPicture.ScalePt(x - (DamWidth / 4.0#), y - 25.0#, modCommon.clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScalePt(x + (DamWidth / 4.0#), y - 25.0#, modCommon.clsScaledPicture.ScaleUnits.UserToPixels))
							g.DrawLine(Pens.Red, ScaledPicture.ScalePt(x + (DamWidth / 4.0#), y - 25.0#, modCommon.clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScalePt(x + (DamWidth / 2.0#), y - 5.0#, modCommon.clsScaledPicture.ScaleUnits.UserToPixels))
							g.DrawLine(Pens.Red, ScaledPicture.ScalePt(x + (DamWidth / 2.0#), y - 5.0#, modCommon.clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScalePt(x - (DamWidth / 2.0#), y - 5.0#, modCommon.clsScaledPicture.ScaleUnits.UserToPixels))
						End If

						' The label is the reach index, plus the name padded or cut to exactly 15
						' characters when names are shown, so every rotated label has the same
						' length.
						TextString = CStr(b) & ". " & IIf(DispNames, ProjectData.Reach(b).Name.PadRight(15).Substring(0, 15), "")
						SelectReach = (SelectedReach = b)
						Dim ReachFont As New Font(picNetwork.Font, CType(IIf(SelectReach, FontStyle.Bold, FontStyle.Regular), FontStyle))
						DrawText(g, TextString, ScaledPicture.ScalePt(x - ProjectData.Reach(b).Length / 2.0#, y + 5.0#, modCommon.clsScaledPicture.ScaleUnits.UserToPixels), 90.0#, StringAlignment.Far, StringAlignment.Center, ReachFont, CType(IIf(SelectReach, Brushes.Red, Brushes.Black), Brush))
						ReachFont.Dispose()
						' The label is drawn turned 90 degrees, so its measured width adds to the
						' vertical extent.
						ymax = Max(ymax, y + 5.0# + g.MeasureString(TextString, picNetwork.Font).Width)
						' The stored point is the pixel midpoint of the reach on the line.
						ProjectData.Reach(b).Pt = ScaledPicture.ScalePt(x - ProjectData.Reach(b).Length / 2.0#, y, modCommon.clsScaledPicture.ScaleUnits.UserToPixels)

					Next b
					xmax = Max(x, xmax)

					'Show branch name in center of reach and set branch point to this point
					Wid = Min((x - StartX) * 0.8, xmin + (xmax - xmin) / 10.0#)
					' The arrow is 80% of the branch's drawn length, capped at xmin plus a tenth
					' of the total width, and is centred on the branch. With a branch 100 long,
					' xmin 0 and xmax 2000, Wid = Min(80, 200) = 80.
					ArrowX = (StartX + x) / 2.0# - Wid / 2.0#
					s = y - 10.0#
					g.DrawLine(Pens.Blue, ScaledPicture.ScalePt(ArrowX, s, modCommon.clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScalePt(ArrowX + Wid, s, modCommon.clsScaledPicture.ScaleUnits.UserToPixels))
					g.DrawLine(Pens.Blue, ScaledPicture.ScalePt(ArrowX, s, modCommon.clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScalePt(ArrowX + DamWidth, s + 2.5#, modCommon.clsScaledPicture.ScaleUnits.UserToPixels))
					g.DrawLine(Pens.Blue, ScaledPicture.ScalePt(ArrowX, s, modCommon.clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScalePt(ArrowX + DamWidth, s - 2.5#, modCommon.clsScaledPicture.ScaleUnits.UserToPixels))

					' The selected branch name is drawn in red, centred above the branch, and its
					' point is stored for later use.
					SelectBranch = (SelectedBranch = BranchNum)
					Dim BranchFont As New Font("Arial", 10, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Point)
					DrawText(g, Trim(.Name), ScaledPicture.ScalePt((StartX + x) / 2.0#, y - 25.0#, modCommon.clsScaledPicture.ScaleUnits.UserToPixels), 0.0#, StringAlignment.Center, StringAlignment.Far, BranchFont, CType(IIf(SelectBranch, Brushes.Red, Brushes.Black), Brush))
					BranchFont.Dispose()
					ProjectData.Branch(BranchNum).Pt = ScaledPicture.ScalePt((StartX + x) / 2.0#, y - 25.0#, modCommon.clsScaledPicture.ScaleUnits.UserToPixels)

				End With

				' tmp_level keeps this branch's row, so each connector can reach back up to it
				' however many rows the earlier children used.
				tmp_level = level
				With ProjectData
					For b = 1 To .NumBranches
						' A branch is a child of this one when its DSReach index falls within this
						' branch's reach range.
						If (ProjectData.Branch(b).DSReach >= ProjectData.Branch(BranchNum).USReach) And (ProjectData.Branch(b).DSReach <= ProjectData.Branch(BranchNum).USReach + ProjectData.Branch(BranchNum).NumReaches - 1) Then
							level = level + 1
							s = 0.0#
							' s is the distance from StartX to the downstream end of the join
							' reach. Reach lengths are added in drawing order up to and including
							' DSReach. Lengths 10, 20 and 30 with the join at the second reach
							' drawn give s = 30.
							For i = ProjectData.Branch(BranchNum).USReach + ProjectData.Branch(BranchNum).NumReaches - 1 To ProjectData.Branch(b).DSReach Step -1
								With ProjectData.Reach(i)
									s = s + .Length
									If ProjectData.Branch(b).DSReach = i Then Exit For
								End With
							Next i
							Dim LinePen As New Pen(Color.Blue) With {.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash}
							' A dashed vertical line runs from the child's row up to the parent
							' row at the join point, and then two solid strokes add an arrowhead
							' there.
							g.DrawLine(LinePen, ScaledPicture.ScalePt(StartX + s, 60 + (level * HGap), modCommon.clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScalePt(StartX + s, 60 + (level * HGap) - (HGap * (level - tmp_level)), modCommon.clsScaledPicture.ScaleUnits.UserToPixels))
							LinePen.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
							g.DrawLine(LinePen, ScaledPicture.ScalePt(StartX + s, 60 + (level * HGap) - (HGap * (level - tmp_level)), modCommon.clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScalePt(StartX + s + DamWidth / 2, 60 + (level * HGap) - (HGap * (level - tmp_level)) + 10, modCommon.clsScaledPicture.ScaleUnits.UserToPixels))
							g.DrawLine(LinePen, ScaledPicture.ScalePt(StartX + s, 60 + (level * HGap) - (HGap * (level - tmp_level)), modCommon.clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScalePt(StartX + s - DamWidth / 2, 60 + (level * HGap) - (HGap * (level - tmp_level)) + 10, modCommon.clsScaledPicture.ScaleUnits.UserToPixels))
							LinePen.Dispose()
							' The child starts drawing at the join point, so its downstream end
							' lines up under the place where it enters the parent.
							DrawBranch(picNetwork, DispNames, DispTribs, DispIntakes, DispDams, SelectedBranch, SelectedReach, g, b, StartX + s)
						End If
					Next b
				End With

			End With

		Catch ex As Exception
			' Any drawing error is reported, and the rest of this branch and its children are
			' skipped.
			ErrorMsg("", ex)
		End Try

	End Sub

	''' <summary>
	''' Returns the mean of the accumulated area at the start of reach f and at its end. The end is
	''' the next downstream reach's SumArea, or the branch's total Area when ReachNum is the last
	''' reach. SumArea 10 and downstream 14 give 12. This needs CalcAreaSum to have run first.
	''' </summary>
	Friend Function CalcAreaAvg(ByVal BranchNum As Integer, ByVal ReachNum As Integer, ByVal f As Integer) As Double

		With ProjectData
			CalcAreaAvg = If(ReachNum < .Branch(BranchNum).NumReaches,
												.Reach(.Reach(f).DSReach).SumArea,
												.Branch(BranchNum).Area)
			CalcAreaAvg = (.Reach(f).SumArea + CalcAreaAvg) / 2.0#
		End With

	End Function

	Public Sub CalcAreaSum()

		Dim i, b, f As Integer
		Dim TotArea As Double

		Try
			With ProjectData
				' Types are processed from btSubBranchMax down to 0, so a joining branch's Area
				' exists before a rtBranch reach in its parent adds it.
				i = enumBranchType.btSubBranchMax
				Do
					For b = 1 To .NumBranches
						If .Branch(b).Type = CType(i, enumBranchType) Then
							f = .Branch(b).USReach
							' The first reach's SumArea holds the scaled headwater area, which is
							' the area flowing into the branch.
							.Reach(f).SumArea = .Branch(b).Headwater.Area * .ScaleFactor.Area 'record headwater area
							For r = 1 To .Branch(b).NumReaches
								' Each reach adds its own contribution. For a branch junction that
								' is the joining branch's Area, which is already scaled and so not
								' multiplied again. Dams, discharges, intakes and null reaches add
								' nothing, and streams and tributaries add their scaled local
								' area.
								Select Case .Reach(f).Type
									Case enumReachType.rtBranch
										For s As Integer = 1 To .NumBranches
											If .Branch(s).DSReach = f Then
												TotArea = .Branch(s).Area
												Exit For
											End If
										Next
									Case enumReachType.rtDam,
											 enumReachType.rtDischarge,
											 enumReachType.rtIntake, enumReachType.rtNull
										TotArea = 0.0#
									Case enumReachType.rtStream,
											 enumReachType.rtTributary
										TotArea = .Reach(f).Area * .ScaleFactor.Area
								End Select
								' The running total becomes the next reach's SumArea, and after
								' the last reach it becomes the branch Area. With headwater 5, a
								' stream of 3, a dam, and a stream of 2, the SumArea values are 5,
								' 8 and 8, and the Area is 10.
								TotArea = TotArea + .Reach(f).SumArea
								If r < .Branch(b).NumReaches Then
									.Reach(.Reach(f).DSReach).SumArea = TotArea
									f = .Reach(f).DSReach
								Else
									.Branch(b).Area = TotArea
								End If
							Next r
						End If
					Next b
					i = i - 1
				Loop While i >= 0
			End With

		Catch ex As Exception
			ErrorMsg("", ex)
		End Try

	End Sub

	Public Sub CalcCalZero()

		For i = 1 To ProjectData.NumReaches
			' Resets the calibration data of every reach in the project.
			ProjectData.Reach(i).Calibration.Initialize()
		Next i

	End Sub

	Public Sub CalcDam(ByVal f As Integer)

		Dim d, i As Integer
		Dim alpha, theta, rho, TempFactor, Term As Double

		Try

			With ProjectData
				'Find dam number
				d = 0
				' Looks up the dam whose ReachNum is f. If none matches, d stays 0, and the
				' routine reports the problem and returns without changing xReach.
				For i = 1 To .NumDams
					If .Dam(i).ReachNum = f Then
						d = i
						Exit For
					End If
				Next i
				If d = 0 Then
					ErrorMsg("No dam was found at reach number " & f, Nothing)
					Return
				End If

				'Compute reseaeration at dam
				.xReach.DOSat = 100.0# * .xReach.DOx.CalcDO / .Reach(f).DOSat
				' Percent saturation of the incoming DO, kept within 0 to 100. This sets alpha
				' between 0.5 and about 2.03, because exp(1.4) / 2 is about 2.03.
				.xReach.DOSat = Min(Max(.xReach.DOSat, 0.0#), 100.0#)
				alpha = Math.Exp(0.014 * .xReach.DOSat) / 2.0#

				'Apply McCoy equation
				theta = 0.116 * alpha * .Dam(d).Coefficient * .Dam(d).Height
				' rho drops below zero once Height is above about 29.4, and only then can Term
				' become negative. That case is reported, but the calculation still goes on.
				rho = 1.0# - (0.034 * .Dam(d).Height)
				TempFactor = 1.0# + (0.046 * .Reach(f).Temp)
				' Worked example with alpha 2.03, Coefficient 1, Height 3 and Temp 20: theta is
				' about 0.706, rho is 0.898 and TempFactor is 1.92. That gives Term of about
				' 0.451, so a deficit of 4 falls to about 1.80.
				Term = 1.0# / (1.0# + (theta * rho * TempFactor))

				If Term < 0.0# Then ErrorMsg("Negative term value computed for dam " & d, Nothing)

				' WQF ends up as the deficit removed at the dam, the deficit before minus the
				' deficit after. In the example it is about 2.20. The DO passed downstream is
				' rebuilt from the reduced deficit.
				.Dam(d).WQF = .xReach.DoDef
				.xReach.DoDef *= Term
				.Dam(d).WQF -= .xReach.DoDef
				.xReach.DOx.CalcDO = .Reach(f).DOSat - .xReach.DoDef

			End With

		Catch ex As Exception
			ErrorMsg("", ex)
		End Try

	End Sub

	Public Sub CalcDepth()

		Dim i, b, f, r As Integer

		Try

			With ProjectData
				i = enumBranchType.btSubBranchMax
				Do
					For b = 1 To .NumBranches
						If .Branch(b).Type = CType(i, enumBranchType) Then
							f = .Branch(b).USReach
							For r = 1 To .Branch(b).NumReaches
								With .Reach(f)
									' Only stream reaches get a depth. It is either the entered
									' value or Coefficient * Flow ^ Exponent, using the reach's
									' average flow. Coefficient 0.3, Exponent 0.5 and Flow 4 give
									' 0.6. Zero flow or a non-positive exponent leaves the depth
									' at 0.
									If .Type = enumReachType.rtStream Then
										If .Depth.Type = enumDepthType.dtEnter Then
											.Depth.CalcDepth = .Depth.Depth
										Else
											Dim Flow = CalcFlowAvg(b, r, f)
											.Depth.CalcDepth = 0.0#
											If (Flow > 0.0#) And (.Depth.Exponent > 0) Then .Depth.CalcDepth = Max(0.0#, .Depth.Coefficient * Flow ^ .Depth.Exponent)
										End If
										' Out-of-range depths are added to the reach list only
										' when the check is on and the branch allows it. This
										' routine appends to the list but does not clear it.
										If ProjectData.Errors.Depth.CheckIt And ProjectData.Branch(b).DepthFlag Then
											If (.Depth.CalcDepth < ProjectData.Errors.Depth.LBound) Or (.Depth.CalcDepth > ProjectData.Errors.Depth.UBound) Then
												ProjectData.Errors.Depth.ReachList = ProjectData.Errors.Depth.ReachList & CStr(f) & ", "
											End If
										End If
									Else
										.Depth.CalcDepth = 0.0#
									End If
								End With
								' The reach index follows DSReach down the branch. After the last
								' reach it is left in place.
								If r < .Branch(b).NumReaches Then f = .Reach(f).DSReach
							Next r
						End If
					Next b
					i = i - 1
				Loop While i >= 0
			End With

		Catch ex As Exception
			ErrorMsg("", ex)
		End Try

	End Sub

	Public Sub CalcDoDef()

		'Note: This routine assumes that branches are numbered from downstream to upstream,
		'that is, higher level branches have lower index numbers.

		Dim i, f, r, d As Integer
		Dim ElevAvg As Double
		Dim i1, f1, r1 As Integer

		Try

			With ProjectData
				' The three error lists are cleared here because both loops below only append to
				' them.
				.Errors.DODef.ReachList = ""
				.Errors.DOHigh.ReachList = ""
				.Errors.DONeg.ReachList = ""

				'Compute headwater DOSat and DODef
				For b = 1 To .NumBranches
					' Temperature gets an added offset from ScaleFactor.Temp, while the entered DO
					' is multiplied by ScaleFactor.DOx.DOx only when the deficit is formed. CalcDO
					' itself keeps the unscaled value.
					.Branch(b).Headwater.DOSat = CalcDoSat(.Branch(b).Headwater.Temp + .ScaleFactor.Temp, .Branch(b).Headwater.Elev, .DOSatEqn)
					If .Branch(b).Headwater.DOx.Type = enumDOxType.dxEnter Then
						.Branch(b).Headwater.DOx.CalcDO = .Branch(b).Headwater.DOx.DOx
					Else
						.Branch(b).Headwater.DOx.CalcDO = .Branch(b).Headwater.DOSat * .Branch(b).Headwater.DOx.PctSat / 100.0# * .ScaleFactor.DOx.PctSat
					End If
					.Branch(b).Headwater.DODef = .Branch(b).Headwater.DOSat - .Branch(b).Headwater.DOx.CalcDO * .ScaleFactor.DOx.DOx

					If ProjectData.Errors.DODef.CheckIt Then
						If .Branch(b).Headwater.DODef < .Errors.DODef.LBound Then .Errors.DODef.ReachList = .Errors.DODef.ReachList & "Branch " & CStr(b) & " headwater, "
					End If
					If ProjectData.Errors.DOHigh.CheckIt Then
						' The high-DO flag is raised when the deficit is below 10% of saturation.
						' With DOSat 9 and DO 8.5 the deficit is 0.5, which is under 0.9, so it is
						' flagged.
						If .Branch(b).Headwater.DODef < .Branch(b).Headwater.DOSat * 0.1 Then .Errors.DOHigh.ReachList = .Errors.DOHigh.ReachList & "Branch " & CStr(b) & " headwater, "
					End If
					If ProjectData.Errors.DONeg.CheckIt Then
						If .Branch(b).Headwater.DOx.CalcDO < 0.0# Then .Errors.DONeg.ReachList = .Errors.DONeg.ReachList & "Branch " & CStr(b) & " headwater, "
					End If
				Next b

				For i = enumBranchType.btSubBranchMax To 0 Step -1
					For b = 1 To .NumBranches
						If .Branch(b).Type = CType(i, enumBranchType) Then
							f = .Branch(b).USReach
							For r = 1 To .Branch(b).NumReaches
								ElevAvg = CalcElevAvg(b, r, f)
								' Reach saturation uses the average of the elevations at the two
								' ends of the reach.
								.Reach(f).DOSat = CalcDoSat(.Reach(f).Temp + .ScaleFactor.Temp, ElevAvg, .DOSatEqn)
								Select Case .Reach(f).Type
									Case enumReachType.rtDischarge
										' A discharge takes its entered DO as is, with no scaling
										' and no error checks.
										.Reach(f).DOx.CalcDO = .Reach(f).DOx.DOx
										.Reach(f).DoDef = .Reach(f).DOSat - .Reach(f).DOx.CalcDO
									Case enumReachType.rtStream, enumReachType.rtTributary
										If .Reach(f).DOx.Type = enumDOxType.dxEnter Then
											.Reach(f).DOx.CalcDO = .Reach(f).DOx.DOx
										Else
											.Reach(f).DOx.CalcDO = .Reach(f).DOSat * .Reach(f).DOx.PctSat / 100.0# * .ScaleFactor.DOx.PctSat
										End If
										.Reach(f).DoDef = .Reach(f).DOSat - .Reach(f).DOx.CalcDO * .ScaleFactor.DOx.DOx
										If ProjectData.Errors.DODef.CheckIt Then
											If .Reach(f).DoDef < .Errors.DODef.LBound Then .Errors.DODef.ReachList = .Errors.DODef.ReachList & CStr(f) & ", "
										End If
										If ProjectData.Errors.DOHigh.CheckIt Then
											If .Reach(f).DoDef < .Reach(f).DOSat * 0.1 Then .Errors.DOHigh.ReachList = .Errors.DOHigh.ReachList & CStr(f) & ", "
										End If
										If ProjectData.Errors.DONeg.CheckIt Then
											If .Reach(f).DOx.CalcDO < 0.0# Then .Errors.DONeg.ReachList = .Errors.DONeg.ReachList & CStr(f) & ", "
										End If
									Case Else 'other reaches do not have any oxygen
										.Reach(f).DOx.CalcDO = 0.0#
										.Reach(f).DoDef = 0.0#
								End Select
								If r < .Branch(b).NumReaches Then
									f = .Reach(f).DSReach
								Else 'DO uptake calculation have been calculated for branch dependency between tributaries and main branches
									'otherwise locate nearest upstream stream reach, to get DOSat from that reach
									.xReach.DOSat = .Reach(f).DOSat
									If .Reach(f).Type = enumReachType.rtTributary Then
										i1 = f
										Do
											If .Reach(i1).USReach = 0 Then
												'tributary DOSat is upstream of branch; use headwater DOSat
												.xReach.DOSat = .Branch(b).Headwater.DOSat
												Exit Do
											Else
												f1 = .Reach(i1).USReach
												If .Reach(f1).Type = enumReachType.rtStream Then
													.xReach.DOSat = .Reach(f1).DOSat
													Exit Do
												Else
													i1 = f1
												End If
											End If
										Loop
									End If
									.Branch(b).DoSat = .xReach.DOSat
								End If
							Next r
						End If
					Next b
				Next i

			End With

		Catch ex As Exception
			ErrorMsg("", ex)
		End Try

	End Sub

	Public Function CalcDoSat(ByVal DoTemp As Double, ByVal MSL As Double, ByVal SatEqn As enumDOSatEqn) As Double

		Dim temp, frac As Double

		' The ASCE branch is a cubic in degrees Celsius, which gives about 9.02 at 20. The
		' StdMethods branch is a polynomial in 1/Kelvin that is then exponentiated. For any other
		' SatEqn the result stays 0.
		If SatEqn = enumDOSatEqn.seASCE Then
			'ASCE (https://nitrogen.tamucc.edu/rd/404/ASCE%20DO%20Saturation%20Eval-Mar10.pdf
			temp = DoTemp
			CalcDoSat = 14.652 - (0.41022 * temp) + (0.007991 * temp ^ 2) - (0.000077774 * temp ^ 3)
		ElseIf SatEqn = enumDOSatEqn.seStdMethods Then
			'StdMethods (20th Ed, pt4500-OC, p4-126)
			temp = DoTemp + 273.15
			CalcDoSat = -139.34411 + 157570.1 / temp - 66423080 / (temp ^ 2) + 12438000000 / (temp ^ 3) - 862194900000 / (temp ^ 4)
			CalcDoSat = Math.Exp(CalcDoSat)
		End If

		If ProjectData.DOElevFlag Then
			' The elevation correction multiplies saturation by (1 - 6.97e-6 * MSL) ^ 5.167. At
			' MSL 1000 that factor is about 0.9645.
			frac = (1.0# - 0.00000697 * MSL) ^ 5.167
		Else
			frac = 1.0#
		End If
		CalcDoSat = CalcDoSat * frac

	End Function

	Public Sub CalcDoStd()

		Try

			With ProjectData
				For r = 1 To .NumReaches
					With .Reach(r)
						' Every reach, and then every branch, gets its minimum DO from the
						' project's standard type. Under doSpecial the value is set to 0 only when
						' SpecialFlag is on, and otherwise the earlier CalcMinDO is kept.
						Select Case ProjectData.DOStd.Type
							Case enumDOStd.doByReach
								.DoStd.CalcMinDO = .DoStd.MinDO
							Case enumDOStd.doGlobal
								.DoStd.CalcMinDO = ProjectData.DOStd.MinDO
							Case enumDOStd.doNatural
								.DoStd.CalcMinDO = .DoStd.MinDO * ProjectData.DOStd.NaturalMult
							Case enumDOStd.doNone
								.DoStd.CalcMinDO = 0.0#
							Case enumDOStd.doSpecial
								If .DoStd.SpecialFlag Then .DoStd.CalcMinDO = 0.0#
						End Select
					End With
				Next r
				For b = 1 To .NumBranches
					With .Branch(b)
						Select Case ProjectData.DOStd.Type
							Case enumDOStd.doByReach
								.DoStd.CalcMinDO = .DoStd.MinDO
							Case enumDOStd.doGlobal
								.DoStd.CalcMinDO = ProjectData.DOStd.MinDO
							Case enumDOStd.doNatural
								.DoStd.CalcMinDO = .DoStd.MinDO * ProjectData.DOStd.NaturalMult
							Case enumDOStd.doNone
								.DoStd.CalcMinDO = 0.0#
							Case enumDOStd.doSpecial
								If .DoStd.SpecialFlag Then .DoStd.CalcMinDO = 0.0#
						End Select
					End With
				Next b
			End With

		Catch ex As Exception
			ErrorMsg("", ex)
		End Try

	End Sub

	''' <summary>
	''' Returns the average of the elevation of reach f and that of the next reach downstream. For
	''' the last reach of the branch it uses the branch Elev instead. This works the same way as
	''' CalcAreaAvg.
	''' </summary>
	Private Function CalcElevAvg(ByVal BranchNum As Integer, ByVal ReachNum As Integer, ByVal f As Integer) As Double

		With ProjectData
			CalcElevAvg = If(ReachNum < .Branch(BranchNum).NumReaches,
												.Reach(.Reach(f).DSReach).Elev,
												.Branch(BranchNum).Elev)
			CalcElevAvg = (.Reach(f).Elev + CalcElevAvg) / 2.0#
		End With

	End Function

End Class
