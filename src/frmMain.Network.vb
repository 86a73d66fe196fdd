' Drives the network tab: it draws the river network picture, plots a per-branch profile chart of
' the chosen quantity, sets up the reach property grid, runs menu and toolbar edit commands, and
' maps mouse clicks and hovers on the picture to branches and reaches. The cboReachProp selection
' is the hub: its text, such as "Branch 2. Name" or "Reach 7. Name", is parsed to decide what
' DrawNetwork highlights and what EditNetwork acts on, and clicks on the picture set it. Changing
' that selection saves the grid to the previously selected item, loads the new one and redraws.
' DrawGraph reads ThisProject.ProjectData and the xReach values that CalcRates fills, after
' CalcProcess has refreshed the calculations.
Option Explicit On

Imports C1.Win.Chart.Annotation
Imports System.Drawing.Drawing2D
Imports SolleMex.clsProject

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '-------------------------------------------------------------------------------------------------------------
    '   Subroutine	: DrawNetwork()
    '   Purpose     : Redraws the network
    '-------------------------------------------------------------------------------------------------------------
    Private Sub DrawNetwork()
        ' The number after "Branch" (6 characters) or "Reach" (5 characters) is read with Val,
        ' which stops at the first character that cannot continue a number, so "Reach 12. Upper"
        ' gives 12; whichever prefix does not match is passed as 0.
        CheckModel()
        '-- draw the picture
        ThisProject.DrawNetwork(picNetwork, vsNetwork, chkDispNames.Checked, chkDispTribs.Checked, chkDispIntakes.Checked,
            chkDispDams.Checked, If(cboReachProp.Text Like "Branch*", Val(cboReachProp.Text.Substring(6)), 0),
            If(cboReachProp.Text Like "Reach*", Val(cboReachProp.Text.Substring(5)), 0))
    End Sub

    ''' <summary>
    ''' Builds one scatter series per branch, or only the branch picked in cboBranchProfile, by
    ''' walking each branch's reaches downstream from USReach through DSReach links and then adding
    ''' one end point at the branch's own river mile. Reach labels are optional annotations tied to
    ''' series and point indexes, so the points and labels must be added in the same order.
    ''' </summary>
    Private Sub DrawGraph()
        Dim aColor(11) As Color, nSelectedBranch As Integer, Marker As C1.Chart.SymbolMarker, aData As List(Of clsChartData),
            nReach As Integer, nCount As Integer, d As Double, aReach As structReach,
            nDSRMile As Double, SODRate As Double, NetPRRate As Double,
            t As C1.Win.Chart.Annotation.Text, Series1 As C1.Win.Chart.Series

        Try
            ' With no category chosen the Choose calls below would have no valid index, so nothing
            ' is drawn.
            If cboProfileCat.SelectedIndex = -1 Then Exit Sub                   '-- no data item selected
            ThisProject.CalcProcess(True)                                       '-- update calcs

            With ThisProject.ProjectData
                '-- Initialize the graph
                nSelectedBranch = cboBranchProfile.SelectedIndex
                ' Annotations are rebuilt on every call; without clearing, labels from earlier
                ' drawings would pile up.
                lyrProfile.Annotations.Clear()                                  '-- to show elevation on profile

                '-- Initialize chart parameters
                With chtProfile
                    .ChartType = C1.Chart.ChartType.Scatter
                    .Series.Clear()
                    ' VB string literals do not interpret "\n", so it is replaced with a real line
                    ' feed to put each field on its own tooltip line.
                    .ToolTip.Content = "{seriesName}\nX={x}\nY={y}\nReach={Tag}".Replace("\n", vbLf)
                    With .Header
                        ' Combo index 0 means all branches and index n means branch n, so the
                        ' combo items must stay in branch order.
                        .Content = IIf(nSelectedBranch = 0, "All Branches", ThisProject.ProjectData.Branch(nSelectedBranch).Name)
                        .Style.Font = New Font(chtProfile.Font, FontStyle.Bold)
                    End With

                    '-- Define axes properties
                    With .AxisX
                        .Title = "River Mile"
                        ' NaN limits let the chart scale the axis to the data.
                        .Max = Double.NaN
                        .Min = Double.NaN
                        .AxisLine = True                                        '-- vertical, thick line
                        .MajorGrid = True
                        .MajorGridStyle.LinePattern = C1.Chart.LinePatternEnum.Solid
                        .MajorGridStyle.StrokeColor = Color.Gray
                        .MajorTickMarks = C1.Chart.TickMark.Outside
                        ' A reversed X axis puts larger river miles at the left.
                        .Reversed = True
                    End With
                    With .AxisY
                        .Title = cboProfileCat.Text
                        .Max = Double.NaN
                        .Min = Double.NaN
                        '-- We want y-axis intersects x-axis at zero.  If there are no negatives, won't max out if we
                        '   hard set min to zero.
                        .Min = 0
                        .AxisLine = True                                        '-- vertical, thick line
                        .MajorGrid = True
                        .MajorGridStyle.LinePattern = C1.Chart.LinePatternEnum.Solid
                        .MajorGridStyle.StrokeColor = Color.Gray
                        .MajorTickMarks = C1.Chart.TickMark.Outside
                    End With

                    '-- Define grid properties
                    With .PlotStyle
                        .StrokeColor = Color.Black
                        .LinePattern = C1.Chart.LinePatternEnum.None
                        .FillColor = SystemColors.Info
                    End With

                    '-- Define legend properties
                    With .Legend
                        ' The legend is hidden by positioning it nowhere rather than by removing
                        ' it.
                        .Position = IIf(chkLegend.Checked, C1.Chart.Position.Right, C1.Chart.Position.None)
                        .BorderStyle.LinePattern = C1.Chart.LinePatternEnum.None
                        .BorderStyle.StrokeColor = Color.Black

                    End With
                End With    '--  chtProfile

                '-- define an array of colors and markers and then assign colors to the branches
                aColor = {Color.Blue, Color.Red, Color.Green, Color.Cyan, Color.Magenta, Color.Tan, Color.DarkBlue,
                    Color.DarkRed, Color.DarkGreen, Color.DarkCyan, Color.DarkMagenta, Color.Brown}

                ' A branch is plotted when all branches are selected (index 0) or when it is the
                ' selected one.
                For i As Integer = 1 To .NumBranches
                    If nSelectedBranch = 0 Or nSelectedBranch = i Then
                        '-- Set the color for this branch
                        Dim c As Color = aColor(((i - 1) Mod 12))
                        ' Marker indexes run (i + 1) Mod 16, so branch 1 gets 2 and branch 15
                        ' wraps to 0.
                        Marker = ConvertToFlexChartMarker((((i - 1) + 2) Mod 16))
                        '-- Create a new series and define the properties. In this series, x value is river
                        '   mile and y value is the parameter selected by the user.

                        Series1 = New C1.Win.Chart.Series
                        Series1.Name = .Branch(i).Name
                        '-- define line style
                        With Series1.Style
                            .StrokeColor = c
                            .StrokeWidth = 1.0
                            .LinePattern = C1.Chart.LinePatternEnum.None
                        End With

                        '-- define symbol style
                        With Series1
                            .SymbolStyle.StrokeColor = c
                            .SymbolStyle.FillColor = Color.Transparent
                            .SymbolSize = 4
                            .SymbolMarker = Marker
                        End With

                        '-- Create the dataset
                        aData = New List(Of clsChartData)

                        '-- populate the data set
                        nReach = .Branch(i).USReach
                        ' nCount is the index of the next point in aData; reach labels use it as
                        ' their PointIndex.
                        nCount = 0
                        ' Takes NumReaches steps along the DSReach chain, so the chain starting at
                        ' USReach must reach at least that many reaches.
                        For j As Integer = 1 To .Branch(i).NumReaches
                            With .Reach(nReach)
                                ' Only stream reaches get points; other reach types are skipped
                                ' but still advance the walk.
                                If .Type = enumReachType.rtStream Then
                                    ' CalcRates fills ThisProject.ProjectData.xReach for this
                                    ' reach, which the K2, K3d, KSOD and KPR lines below read and
                                    ' adjust.
                                    ThisProject.CalcRates(nReach, 3)

                                    '-- K2 values < 0 are placeholder values for setting reach specific K2 formula
                                    '   can't allow K2 (e.g., calculated K2) = 0 (no  reaeration)
                                    If (ThisProject.ProjectData.xReach.K2.CalcK2 <= 0) Then ThisProject.ProjectData.xReach.K2.CalcK2 = 0.00001
                                    ThisProject.ProjectData.xReach.K3d *= ThisProject.ProjectData.Reach(nReach).NH3Inhibit    '-- reduction due to ammonia toxicity
                                    SODRate = 0.0
                                    ' SODRate is KSOD divided by depth in metres (feet / 3.28). It is
                                    ' left at 0 unless DepthFlag is set and the scaled depth is positive,
                                    ' which avoids dividing by zero. Example: depth 6.56 ft, scale 1,
                                    ' KSOD 1.0 gives 1.0 / 2 = 0.5.
                                    If (ThisProject.ProjectData.Branch(i).DepthFlag) AndAlso (.Depth.CalcDepth * ThisProject.ProjectData.ScaleFactor.Depth > 0) Then
                                        SODRate = ThisProject.ProjectData.xReach.KSOD / (ThisProject.ProjectData.Reach(nReach).Depth.CalcDepth * ThisProject.ProjectData.ScaleFactor.Depth / 3.28)
                                    End If
                                    NetPRRate = ThisProject.ProjectData.xReach.KPR

                                    ' Choose is 1-based, hence SelectedIndex + 1; the order of
                                    ' these 15 values must match the entries in cboProfileCat, and
                                    ' the last four come from xReach and the local rate values
                                    ' rather than from the reach record.
                                    d = Choose(cboProfileCat.SelectedIndex + 1, .Elev, .Slope,
                                        .Temp, .pH, .SumFlow, .SumTot, .K1d, .KCBOD2,
                                        .K3d, .KNH3, .KSubstance, ThisProject.ProjectData.xReach.K2.CalcK2, SODRate, NetPRRate, .K2.EscCoefficient)

                                    ' Both coordinates are rounded to 2 decimals, and the reach
                                    ' number goes with each point.
                                    aData.Add(New clsChartData(Math.Round(.RMile, 2), Math.Round(d, 2), nReach))
                                    If chkReachNumbers.Checked Then                                             '-- show reach number
                                        t = New C1.Win.Chart.Annotation.Text
                                        t.Content = nReach
                                        t.Position = C1.Chart.Annotation.AnnotationPosition.Top
                                        t.Attachment = C1.Chart.Annotation.AnnotationAttachment.DataIndex
                                        ' The series is not added until after the walk, so the
                                        ' current Series.Count is exactly the index it will get.
                                        t.SeriesIndex = chtProfile.Series.Count
                                        t.PointIndex = nCount

                                        lyrProfile.Annotations.Add(t)
                                    End If

                                    nCount += 1
                                End If
                                ' Moves downstream even for non-stream reaches, so skipped reaches
                                ' do not break the chain.
                                nReach = .DSReach
                            End With
                        Next j

                        '-- Get last coordinates data
                        nReach = .Branch(i).DSReach                                                         '-- even though code allows option below...
                        With .Branch(i)
                            ' The end point sits at the branch's own river mile rather than at a
                            ' reach's.
                            nDSRMile = .RMile
                            If nReach = EOM Then
                                aReach = ThisProject.ProjectData.Reach(.USReach + .NumReaches - 1)
                            Else
                                aReach = ThisProject.ProjectData.Reach(nReach)
                            End If
                        End With

                        ' Only elevation, temperature, flow and the total have branch-level
                        ' values; for every other category the end point gets NaN.
                        d = Choose(cboProfileCat.SelectedIndex + 1, .Branch(i).Elev, Double.NaN,
                            .Branch(i).Temp, Double.NaN, .Branch(i).Flow, .Branch(i).Tot, Double.NaN, Double.NaN,
                            Double.NaN, Double.NaN, Double.NaN, Double.NaN, Double.NaN, Double.NaN, Double.NaN)

                        ' The end point carries the downstream reach number, or EOM, in place of a
                        ' reach in the branch.
                        aData.Add(New clsChartData(Math.Round(nDSRMile, 2), Math.Round(d, 2), nReach))
                        nCount += 1

                        '-- Populate the chart
                        Series1.DataSource = aData
                        ' Binds to the X and Y members of clsChartData.
                        Series1.BindingX = "X"
                        Series1.Binding = "Y"
                        chtProfile.Series.Add(Series1)

                        '-- Create an annotation layer for the elevation graph that shows elevations at data breaks
                        If chkReachNumbers.Checked Then                                                         '-- need to show segment name
                            Dim t2 As C1.Win.Chart.Annotation.Text = New C1.Win.Chart.Annotation.Text
                            With t2
                                ' The end-of-branch label names the downstream reach, or reads
                                ' "EOM" when the branch ends the model.
                                If nReach = EOM Then
                                    .Content = "EOM"
                                Else
                                    .Content = nReach & " (EOB)"
                                End If

                                .Position = C1.Chart.Annotation.AnnotationPosition.Top
                                .Attachment = C1.Chart.Annotation.AnnotationAttachment.DataIndex
                                ' The series has been added by now, so its index is one less than
                                ' the count; the end point is the last one added.
                                .SeriesIndex = chtProfile.Series.Count - 1
                                .PointIndex = nCount - 1
                            End With
                            lyrProfile.Annotations.Add(t2)
                        End If

                        ' Called after each branch is added, so the limits are reset as series
                        ' accumulate.
                        SetAxisLimits(chtProfile, True)
                    End If
                Next
            End With

        Catch ex As Exception
            ' Any failure while building the chart is reported instead of being raised from the
            ' form.
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' The Static variable keeps the index of the previous selection between events, so grid edits
    ''' are saved to the item they belong to before the new one is loaded.
    ''' </summary>
    Private Sub cboReachProp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboReachProp.SelectedIndexChanged
        '-- display values for selected branches or reaches
        Static nPrevSelectedReach As Integer

        ' Acts only when tab index 3 is showing.
        If TabMain.SelectedIndex <> 3 Then Exit Sub
        ' Separator items begin with "--"; stepping the index raises this event again for the next
        ' item, and nPrevSelectedReach is left unchanged so the save still targets the last real
        ' selection.
        If cboReachProp.Text Like "--*" Then                                    '-- separator, advance one
            cboReachProp.SelectedIndex += 1
            Exit Sub
        End If

        ' Saving must come before loading, or LoadProperties would overwrite the unsaved edits in
        ' the grid.
        SaveProperties(nPrevSelectedReach)
        LoadProperties()
        DrawNetwork()
        nPrevSelectedReach = cboReachProp.SelectedIndex

    End Sub

    ''' <summary>
    ''' Before a cell is edited, picks the drop-down choices from the property name in column 0; an
    ''' empty ComboList leaves a plain text editor.
    ''' </summary>
    Private Sub fgReachProp_BeforeEdit(sender As Object, e As C1.Win.FlexGrid.RowColEventArgs) Handles fgReachProp.BeforeEdit
        With fgReachProp
            ' Only column 1, the value column, gets a list.
            If e.Col <> 1 Then                                                  '-- property name cannot be changed
                .ComboList = ""                                                 '-- no changes to reach name
            Else
                Dim PropName As String = .Item(e.Row, 0)
                Dim s As String

                '-- Set allowable selections based on the property selected
                If PropName Like "*Option*" Then                                '-- dam weir
                    s = ""
                    For i As Integer = 0 To 1
                        ' A separator is put only in front of entries after the first, so two
                        ' entries give "A|B" with no leading bar.
                        s &= IIf(s = "", "", "|") & TypeDesc(i)
                    Next
                    .ComboList = s

                ElseIf PropName.EndsWith("?") Then                              '-- Yes or No
                    .ComboList = "Yes|No"

                ElseIf PropName Like "*Soil*" Then                              '-- dissolved phosphorus, etc.
                    s = ""
                    ' Each description table is read over its own range: TypeDesc 0 to 1, SoilDesc
                    ' and DamDesc 1 to 5, the equation tables 1 to 2, DOStdDesc 0 to 4.
                    For i As Integer = 1 To 5
                        s &= IIf(s = "", "", "|") & SoilDesc(i)
                    Next
                    .ComboList = s

                ElseIf PropName Like "Velocity Formula*" Then
                    s = ""
                    For i As Integer = 1 To 2
                        s &= IIf(s = "", "", "|") & VelocityEqnDesc(i)
                    Next
                    .ComboList = s

                ElseIf PropName Like "Reaeration Formula*" Then
                    s = ""
                    For i As Integer = 1 To 2
                        s &= IIf(s = "", "", "|") & ReaerationEqnDesc(i)
                    Next
                    .ComboList = s

                ElseIf PropName Like "Spillway Type*" Then
                    s = ""
                    For i As Integer = 1 To 5
                        s &= IIf(s = "", "", "|") & DamDesc(i)
                    Next
                    .ComboList = s

                ElseIf PropName Like "DO Saturation*" Then
                    s = ""
                    For i As Integer = 1 To 2
                        s &= IIf(s = "", "", "|") & DOSatEqnDesc(i)
                    Next
                    .ComboList = s

                ElseIf PropName = "DO Standard" Then
                    s = ""
                    For i As Integer = 0 To 4
                        s &= IIf(s = "", "", "|") & DOStdDesc(i)
                    Next
                    .ComboList = s

                Else
                    .ComboList = ""                                             '-- everything else
                End If
            End If
        End With

    End Sub

    ''' <summary>
    ''' A negative padding equal to the icon width draws the error icon inside the editor's right
    ''' edge, and the error text is cleared whenever a new editor opens.
    ''' </summary>
    Private Sub fgReachProp_SetupEditor(sender As Object, e As C1.Win.FlexGrid.RowColEventArgs) Handles fgReachProp.SetupEditor
        '-- Setup the new editor on the current cell before the user starts editing.

        ErrorProvider.SetIconPadding(CType(sender, C1.Win.FlexGrid.C1FlexGrid).Editor, -ErrorProvider.Icon.Width)
        ErrorProvider.SetError(CType(sender, C1.Win.FlexGrid.C1FlexGrid).Editor, "")
    End Sub

    Private Sub fgReachProp_RowColChange(sender As Object, e As EventArgs) Handles fgReachProp.RowColChange
        ' Moving the cursor always snaps it back to the value column, so column 0 is never the
        ' current cell.
        fgReachProp.Col = 1
    End Sub

    Private Sub tpNetwork_Paint(sender As Object, e As PaintEventArgs) Handles tpNetwork.Paint
        ' The picture is redrawn on every paint of the tab page.
        DrawNetwork()
    End Sub

    Private Sub vsNetwork_ValueChanged(sender As Object, e As EventArgs) Handles vsNetwork.ValueChanged
        ' Scrolling redraws the picture at the new scroll position.
        DrawNetwork()
    End Sub

    ''' <summary>
    ''' One handler serves all seven menu items: the caption loses its "&amp;" mnemonic marker and
    ''' any "...", so "&amp;Print..." becomes "Print" before EditNetwork matches it.
    ''' </summary>
    Private Sub mnuNetworkCopy_Click(sender As Object, e As EventArgs) Handles mnuNetworkAddBranch.Click, mnuNetworkAppendReaches.Click,
        mnuNetworkCopy.Click, mnuNetworkDeleteBranch.Click, mnuNetworkDeleteReach.Click, mnuNetworkInsertReach.Click, mnuNetworkPrint.Click
        '-- handles all of the context menu options events

        Dim CommandName As String

        CommandName = CType(sender, ToolStripMenuItem).Text                     '-- menu option
        CommandName = CommandName.Replace("&", "")
        CommandName = CommandName.Replace("...", "")

        EditNetwork(CommandName)
    End Sub

    Private Sub tbNetwork_ButtonClick(sender As Object, e As ToolStripItemClickedEventArgs) Handles tbNetwork.ItemClicked
        ' Toolbar buttons pass their Tag, so each Tag must hold a command string that EditNetwork
        ' recognises.
        EditNetwork(e.ClickedItem.Tag)
    End Sub

    ''' <summary>
    ''' Copy and Print match by prefix and the other commands by exact text; an unrecognised caption
    ''' does nothing but redraw.
    ''' </summary>
    Private Sub EditNetwork(caption As String)
        '-- copies network image to clipboard or other edit action
        Try
            If caption Like "Copy*" Then
                ' The scroll is reset to the top before the image is copied, so the copy starts at
                ' the top of the network.
                vsNetwork.Value = 0
                DrawNetwork()
                Clipboard.SetDataObject(picNetwork.Image)

            ElseIf caption Like "Print*" Then
                PrintNetwork(Me, True)

            ElseIf caption = "Add Branch" Then
                ' A selected reach is passed by its number; otherwise EOM is passed.
                AddBranch(If(cboReachProp.Text Like "Reach*", Val(cboReachProp.Text.Substring(6)), EOM))

            ElseIf caption = "Delete Branch" Then
                If cboReachProp.Text Like "Branch*" Then
                    Dim nBranch As Integer = Val(cboReachProp.Text.Substring(6))
                    DeleteBranch(nBranch)
                Else                                                            '-- delete last branch
                    DeleteBranch(0)
                End If

            ElseIf caption = "Append Reaches" Then
                '-- add another reach to the end of the selected branch.  If only 1 reach, then assume would 
                '   also add a branch
                If cboReachProp.Text Like "Branch*" Then
                    Dim nBranch As Integer = Val(cboReachProp.Text.Substring(6))
                    With ThisProject.ProjectData.Branch(nBranch)
                        ' An empty branch has no last reach, so USReach is pointed one past the
                        ' current reach count and the new reach is inserted after the current last
                        ' reach.
                        If .NumReaches = 0 Then
                            '-- First reach on a branch
                            .USReach = ThisProject.ProjectData.NumReaches + 1
                            InsertReach(ThisProject.ProjectData.NumReaches, True, 1)
                        Else
                            ' The branch's last reach is USReach + NumReaches - 1, e.g. USReach 5
                            ' with 3 reaches gives 7; this assumes the branch's reaches are
                            ' numbered consecutively.
                            InsertReach(.USReach + .NumReaches - 1, True, 1)
                        End If
                    End With
                Else
                    ErrorMsg("Please first select the branch you want to append reaches to.", Nothing)
                End If

            ElseIf caption = "Insert Reach" Then
                If cboReachProp.Text Like "Reach*" Then
                    Dim nReach As Integer = Val(cboReachProp.Text.Substring(5))
                    InsertReach(nReach, False, 1)
                Else                                                            '-- insert reach at beginning of segment 1
                    InsertReach(1, False, 1)
                End If

            ElseIf caption = "Delete Reach" Then
                If cboReachProp.Text Like "Reach*" Then
                    Dim nReach As Integer = Val(cboReachProp.Text.Substring(5))
                    DeleteReach(nReach)
                Else                                                            '-- delete last reach
                    DeleteReach(0)
                End If
            End If

            ' Every command, including unmatched ones, ends with a redraw.
            DrawNetwork()

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Branch labels are hit-tested as a box the width of the name, centred on Pt.X and reaching
    ''' one text height above Pt.Y; a 60-pixel name at (100, 50) covers x 70 to 130. Only the first
    ''' branch hit is reported, while every reach within 10 pixels across and 20 up or down is added
    ''' on its own line.
    ''' </summary>
    Private Sub picNetwork_MouseMove(sender As Object, e As MouseEventArgs) Handles picNetwork.MouseMove
        '-- Sets the toolip text to display when mouse hovers over an item.
        Dim s As String = ""

        With ThisProject.ProjectData
            For i As Integer = 1 To .NumBranches
                With .Branch(i)
                    Dim nWidth As Integer, nHeight As Integer

                    ' The name is measured in Arial 10 bold underlined, and a Graphics object is
                    ' created and disposed for every branch on every mouse move.
                    Dim o As Font = New Font("Arial", 10, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Point)  ' Create font.
                    Dim g As Graphics = picNetwork.CreateGraphics
                    nWidth = g.MeasureString(.Name, o).Width    ' Width of string
                    nHeight = g.MeasureString(.Name, o).Height  ' Height of string
                    g.Dispose()
                    o.Dispose()

                    If .Pt.X - (nWidth / 2) < e.X AndAlso e.X < .Pt.X + (nWidth / 2) AndAlso .Pt.Y - nHeight < e.Y AndAlso e.Y < .Pt.Y Then
                        s = "Branch " & i & ". " & .Name
                        Exit For
                    End If
                End With
            Next

            For i As Integer = 1 To .NumReaches                                  '-- added code to scan for reach bline info
                With .Reach(i)
                    If .Pt.X - 10 < e.X AndAlso e.X < .Pt.X + 10 AndAlso .Pt.Y - 20 < e.Y AndAlso e.Y < .Pt.Y + 20 Then
                        s &= IIf(s = "", "", vbLf) & "Reach " & i & ". " & .Name
                    End If
                End With
            Next
        End With
        ' An empty string clears the tooltip when nothing is under the pointer.
        ToolTip.SetToolTip(picNetwork, s)
    End Sub

    ''' <summary>
    ''' Branch labels are tested before reaches and the first hit wins; the reach box here is 10
    ''' pixels up or down, narrower than the tooltip's 20. Setting the combo index runs
    ''' cboReachProp_SelectedIndexChanged, which saves, loads and redraws.
    ''' </summary>
    Private Sub picNetwork_MouseUp(sender As Object, e As MouseEventArgs) Handles picNetwork.MouseUp
        '-- selects the branch or reach that was clicked on

        Try
            If e.Button <> MouseButtons.Left Then Exit Sub

            With ThisProject.ProjectData
                For i As Integer = 1 To .NumBranches
                    With .Branch(i)
                        Dim nWidth As Integer, nHeight As Integer

                        Dim o As Font = New Font("Arial", 10, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Point)  ' Create font.
                        Dim g As Graphics = picNetwork.CreateGraphics
                        nWidth = g.MeasureString(.Name, o).Width    ' Width of string
                        nHeight = g.MeasureString(.Name, o).Height  ' Height of string
                        g.Dispose()
                        o.Dispose()

                        If .Pt.X - (nWidth / 2) < e.X AndAlso e.X < .Pt.X + (nWidth / 2) AndAlso .Pt.Y - nHeight < e.Y AndAlso e.Y < .Pt.Y Then
                            For j As Integer = 0 To cboReachProp.Items.Count - 1    '-- go to this reach's statistics
                                ' The dot in the pattern stops "Branch 3" from matching "Branch
                                ' 31.".
                                If cboReachProp.Items(j) Like "Branch " & i & ".*" Then
                                    cboReachProp.SelectedIndex = j
                                    fgReachProp.Select()                            '-- drive the _SelectedIndexChanged event
                                    Exit Sub
                                End If
                            Next
                        End If
                    End With
                Next

                For i As Integer = 1 To .NumReaches
                    With .Reach(i)
                        If .Pt.X - 10 < e.X AndAlso e.X < .Pt.X + 10 AndAlso .Pt.Y - 10 < e.Y AndAlso e.Y < .Pt.Y + 10 Then
                            For j As Integer = 0 To cboReachProp.Items.Count - 1    '-- go to this reach's statistics
                                If cboReachProp.Items(j) Like "Reach " & i & ".*" Then
                                    cboReachProp.SelectedIndex = j
                                    fgReachProp.Select()                            '-- drive the _SelectedIndexChanged event
                                    Exit Sub
                                End If
                            Next
                        End If
                    End With
                Next

                ' A click on empty space selects the first combo item.
                cboReachProp.SelectedIndex = 0
                fgReachProp.Select()
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub tpNetwork_MouseWheel(sender As Object, e As MouseEventArgs) Handles tpNetwork.MouseWheel
        '-- controls the mouse wheel on the vertical scroll bar on network tab

        With vsNetwork
            ' One wheel notch gives a Delta of 120, so one notch with 3 scroll lines gives nLines
            ' 3; the result is rounded when stored as an Integer.
            Dim nLines As Integer = e.Delta * SystemInformation.MouseWheelScrollLines / 120
            ' Turning the wheel away from the user (positive Delta) lowers the value, i.e. scrolls
            ' up, and the result is clamped to the scroll bar's range.
            .Value = Max(Min(.Value - .SmallChange * nLines, .Maximum), .Minimum)
        End With
    End Sub

    Private Sub picNetwork_MouseHover(sender As Object, e As EventArgs) Handles vsNetwork.MouseHover, picNetwork.MouseHover
        ' Hovering gives the tab page focus so it receives wheel messages, which go to the focused
        ' control.
        tpNetwork.Select()

    End Sub

End Class
