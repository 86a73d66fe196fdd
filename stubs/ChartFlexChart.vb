' Stand-in for the ComponentOne chart (FlexChart), which is not available here. Written from the
' program's callers: the chart control. It keeps what is set and paints header, footer, plot area,
' axes, series, legend and text annotations in OnPaint, so Control.DrawToBitmap gives the picture.

Imports System.Collections
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Reflection
Imports C1.Chart

Namespace C1.Win.Chart

    Public Class FlexChart
        Inherits Control
        Implements ISupportInitialize, IChart

        Private _ChartType As ChartType = ChartType.Line

        ''' <summary>Annotation layers created on this chart.</summary>
        Friend ReadOnly Layers As New List(Of C1.Win.Chart.Annotation.AnnotationLayer)

        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
        Public ReadOnly Property Series As ChartSeriesCollection
        Public ReadOnly Property Header As New ChartTitle
        Public ReadOnly Property Footer As New ChartTitle
        Public ReadOnly Property Legend As New Legend
        Public ReadOnly Property PlotStyle As New ChartStyle With {.LinePattern = LinePatternEnum.None}
        Public ReadOnly Property SelectionStyle As New ChartStyle
        ''' <summary>
        ''' The ToolTip, DataLabel, Options, SelectionStyle, SelectedSeries and animation settings
        ''' are only stored. Draw never reads them, so this stub shows no tooltips, data labels,
        ''' selection highlight or load and update animations. The real FlexChart shows all of
        ''' these.
        ''' </summary>
        Public ReadOnly Property ToolTip As New ChartToolTip
        Public ReadOnly Property DataLabel As New DataLabel
        Public ReadOnly Property Options As New ChartOptions
        Public ReadOnly Property AnimationLoad As New ChartAnimation
        Public ReadOnly Property AnimationUpdate As New ChartAnimation
        Public Property AnimationSettings As AnimationSettings
        ''' <summary>
        ''' PlotMargin is stored but never read. Draw places the plot area only from the measured
        ''' tick labels, axis titles, header, footer and legend, whereas the real FlexChart uses
        ''' this margin to position the plot area.
        ''' </summary>
        Public Property PlotMargin As Padding
        Public Property SelectedSeries As Series

        Public Property ChartType As ChartType
            Get
                Return _ChartType
            End Get
            Set(value As ChartType)
                _ChartType = value
                Invalidate()
            End Set
        End Property

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                ControlStyles.ResizeRedraw, True)
            Series = New ChartSeriesCollection(Me)
            AxisX.Owner = Me
            AxisX.IsX = True
            AxisY.Owner = Me
            Header.Owner = Me
            Footer.Owner = Me
            Legend.Owner = Me
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        ''' <summary>
        ''' The range in use on an axis: {min, max}. An end not set (NaN) comes from the data of all
        ''' series, widened to the next tick; no data gives 0 to 1.
        ''' </summary>
        Friend Function AxisRange(ax As Axis) As Double()
            Dim lo As Double = Double.NaN, hi As Double = Double.NaN
            For Each ser As C1.Win.Chart.Series In Series
                For Each p As Double() In SeriesPoints(ser)
                    Dim v As Double = p(If(ax.IsX, 0, 1))
                    If Double.IsNaN(v) OrElse Double.IsInfinity(v) Then Continue For
                    If Double.IsNaN(lo) OrElse v < lo Then lo = v
                    If Double.IsNaN(hi) OrElse v > hi Then hi = v
                Next
            Next
            If Double.IsNaN(lo) Then lo = 0 : hi = 1
            If Not Double.IsNaN(ax.Min) Then lo = ax.Min
            If Not Double.IsNaN(ax.Max) Then hi = ax.Max
            If lo >= hi Then
                If Double.IsNaN(ax.Min) Then lo = hi - 1 Else hi = lo + 1
            End If
            Dim dStep As Double = NiceStep(hi - lo)
            If Double.IsNaN(ax.Min) Then lo = Math.Floor(lo / dStep) * dStep
            If Double.IsNaN(ax.Max) Then hi = Math.Ceiling(hi / dStep) * dStep
            Return New Double() {lo, hi}
        End Function

        ''' <summary>The (x, y) pairs of a series, read from its DataSource by the BindingX and Binding names.</summary>
        Friend Function SeriesPoints(ser As C1.Win.Chart.Series) As List(Of Double())
            Dim pts As New List(Of Double())
            Dim items As IEnumerable = TryCast(ser.DataSource, IEnumerable)
            If items Is Nothing Then Return pts
            For Each item As Object In items
                ' Without BindingX the point's position in the list is its X.
                pts.Add(New Double() {If(String.IsNullOrEmpty(ser.BindingX), pts.Count, ValueOf(item, ser.BindingX)), ValueOf(item, ser.Binding)})
            Next
            Return pts
        End Function

        Private Shared Function ValueOf(item As Object, name As String) As Double
            If item Is Nothing OrElse String.IsNullOrEmpty(name) Then Return Double.NaN
            Dim prop As PropertyInfo = item.GetType().GetProperty(name)
            If prop Is Nothing Then Return Double.NaN
            Dim v As Object = prop.GetValue(item, Nothing)
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return Double.NaN
            Return Convert.ToDouble(v)
        End Function

        ''' <summary>A tick step of 1, 2 or 5 times a power of ten giving about five ticks over the range.</summary>
        Private Shared Function NiceStep(range As Double) As Double
            Dim raw As Double = range / 5
            Dim mag As Double = Math.Pow(10, Math.Floor(Math.Log10(raw)))
            Dim n As Double = raw / mag
            Return If(n < 1.5, 1, If(n < 3, 2, If(n < 7, 5, 10))) * mag
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Draw(e.Graphics)
        End Sub

        ''' <summary>Colours of series whose Style.StrokeColor is not set.</summary>
        Private Shared ReadOnly Palette() As Color = {Color.SteelBlue, Color.OrangeRed, Color.ForestGreen, Color.Goldenrod,
            Color.MediumPurple, Color.Sienna, Color.DeepPink, Color.Gray}

        Private Sub Draw(g As Graphics)
            Dim rc As Rectangle = ClientRectangle
            Dim fontH As Single = Font.GetHeight(g)
            Dim sf As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}

            g.SmoothingMode = SmoothingMode.AntiAlias
            Using br As New SolidBrush(BackColor)
                g.FillRectangle(br, rc)
            End Using
            rc.Inflate(-6, -6)

            '-- header and footer
            rc = DrawTitle(g, Header, rc, True)
            rc = DrawTitle(g, Footer, rc, False)

            '-- legend
            If Legend.Position <> Position.None Then rc = DrawLegend(g, rc)

            '-- axis ranges, ticks and the room their labels and titles take
            Dim xr() As Double = AxisRange(AxisX), yr() As Double = AxisRange(AxisY)
            Dim xTicks As List(Of Double) = Ticks(xr), yTicks As List(Of Double) = Ticks(yr)
            Dim yLabelW As Single = 0, xLabelW As Single = 0
            For Each v As Double In yTicks
                yLabelW = Math.Max(yLabelW, g.MeasureString(TickLabel(v, yr), Font).Width)
            Next
            For Each v As Double In xTicks
                xLabelW = Math.Max(xLabelW, g.MeasureString(TickLabel(v, xr), Font).Width)
            Next
            Dim xTitleH As Single = If(String.IsNullOrEmpty(AxisX.Title), 0, If(AxisX.TitleStyle.Font, Font).GetHeight(g) + 4)
            Dim yTitleH As Single = If(String.IsNullOrEmpty(AxisY.Title), 0, If(AxisY.TitleStyle.Font, Font).GetHeight(g) + 4)
            Dim xTick As Integer = If(AxisX.MajorTickMarks = TickMark.Outside, 5, 0)
            Dim yTick As Integer = If(AxisY.MajorTickMarks = TickMark.Outside, 5, 0)

            Dim left As Integer = CInt(rc.Left + yTitleH + yLabelW + yTick + 3)
            Dim top As Integer = CInt(rc.Top + fontH / 2)
            Dim right As Integer = CInt(rc.Right - xLabelW / 2)
            Dim bottom As Integer = CInt(rc.Bottom - xTitleH - fontH - xTick - 3)
            If right - left < 10 OrElse bottom - top < 10 Then Exit Sub
            Dim plot As New Rectangle(left, top, right - left, bottom - top)

            Dim mapX As Func(Of Double, Single) = Function(v) MapValue(v, xr, plot.Left, plot.Right, AxisX.Reversed)
            Dim mapY As Func(Of Double, Single) = Function(v) MapValue(v, yr, plot.Bottom, plot.Top, AxisY.Reversed)

            '-- plot area and grid
            If Not PlotStyle.FillColor.IsEmpty Then
                Using br As New SolidBrush(PlotStyle.FillColor)
                    g.FillRectangle(br, plot)
                End Using
            End If
            If AxisX.MajorGrid Then
                Using pen As Pen = MakePen(AxisX.MajorGridStyle, Color.LightGray)
                    For Each v As Double In xTicks
                        g.DrawLine(pen, mapX(v), plot.Top, mapX(v), plot.Bottom)
                    Next
                End Using
            End If
            If AxisY.MajorGrid Then
                Using pen As Pen = MakePen(AxisY.MajorGridStyle, Color.LightGray)
                    For Each v As Double In yTicks
                        g.DrawLine(pen, plot.Left, mapY(v), plot.Right, mapY(v))
                    Next
                End Using
            End If
            If PlotStyle.LinePattern <> LinePatternEnum.None Then
                Using pen As Pen = MakePen(PlotStyle, ForeColor)
                    g.DrawRectangle(pen, plot)
                End Using
            End If

            '-- axes: line, tick marks, labels and title
            Using pen As New Pen(ForeColor), br As New SolidBrush(ForeColor)
                If AxisX.AxisLine Then g.DrawLine(pen, plot.Left, plot.Bottom, plot.Right, plot.Bottom)
                If AxisY.AxisLine Then g.DrawLine(pen, plot.Left, plot.Top, plot.Left, plot.Bottom)
                For Each v As Double In xTicks
                    Dim x As Single = mapX(v)
                    If xTick > 0 Then g.DrawLine(pen, x, plot.Bottom, x, plot.Bottom + xTick)
                    g.DrawString(TickLabel(v, xr), Font, br, x, plot.Bottom + xTick + 1 + fontH / 2, sf)
                Next
                For Each v As Double In yTicks
                    Dim y As Single = mapY(v)
                    If yTick > 0 Then g.DrawLine(pen, plot.Left - yTick, y, plot.Left, y)
                    g.DrawString(TickLabel(v, yr), Font, br, New RectangleF(rc.Left + yTitleH, y - fontH, yLabelW, fontH * 2),
                        New StringFormat With {.Alignment = StringAlignment.Far, .LineAlignment = StringAlignment.Center})
                Next
                If xTitleH > 0 Then
                    g.DrawString(AxisX.Title, If(AxisX.TitleStyle.Font, Font), br, plot.Left + plot.Width / 2.0F, rc.Bottom - xTitleH / 2, sf)
                End If
                If yTitleH > 0 Then
                    Dim state As GraphicsState = g.Save()
                    g.TranslateTransform(rc.Left + yTitleH / 2, plot.Top + plot.Height / 2.0F)
                    g.RotateTransform(-90)
                    g.DrawString(AxisY.Title, If(AxisY.TitleStyle.Font, Font), br, 0, 0, sf)
                    g.Restore(state)
                End If
            End Using

            '-- series, clipped to the plot area
            Dim clipState As GraphicsState = g.Save()
            g.SetClip(plot)
            For k As Integer = 0 To Series.Count - 1
                Dim ser As C1.Win.Chart.Series = Series(k)
                Dim color As Color = SeriesColor(ser, k)
                Dim pts As New List(Of PointF)
                For Each p As Double() In SeriesPoints(ser)
                    pts.Add(If(Double.IsNaN(p(0)) OrElse Double.IsNaN(p(1)), New PointF(Single.NaN, Single.NaN), New PointF(mapX(p(0)), mapY(p(1)))))
                Next
                If DrawsLines(ser) Then
                    Using pen As Pen = MakePen(ser.Style, color)
                        ' A missing value breaks the line.
                        Dim run As New List(Of PointF)
                        For Each pt As PointF In pts.Concat({New PointF(Single.NaN, Single.NaN)})
                            If Single.IsNaN(pt.X) Then
                                If run.Count > 1 Then g.DrawLines(pen, run.ToArray())
                                run.Clear()
                            Else
                                run.Add(pt)
                            End If
                        Next
                    End Using
                End If
                If DrawsSymbols(ser) Then
                    For Each pt As PointF In pts
                        If Not Single.IsNaN(pt.X) Then DrawSymbol(g, ser, color, pt)
                    Next
                End If
            Next
            g.Restore(clipState)

            '-- text annotations
            For Each layer As C1.Win.Chart.Annotation.AnnotationLayer In Layers
                For Each a As C1.Win.Chart.Annotation.AnnotationBase In layer.Annotations
                    ' Only Text annotations are drawn here. Any other AnnotationBase subclass is
                    ' skipped, while the real chart also draws its shape and image annotations.
                    Dim t As C1.Win.Chart.Annotation.Text = TryCast(a, C1.Win.Chart.Annotation.Text)
                    If t Is Nothing OrElse String.IsNullOrEmpty(t.Content) Then Continue For
                    Dim x As Double = Double.NaN, y As Double = Double.NaN
                    If t.Attachment = C1.Chart.Annotation.AnnotationAttachment.DataIndex Then
                        If t.SeriesIndex >= 0 AndAlso t.SeriesIndex < Series.Count Then
                            Dim pts As List(Of Double()) = SeriesPoints(Series(t.SeriesIndex))
                            If t.PointIndex >= 0 AndAlso t.PointIndex < pts.Count Then x = pts(t.PointIndex)(0) : y = pts(t.PointIndex)(1)
                        End If
                    Else
                        x = t.Location.X : y = t.Location.Y
                    End If
                    If Double.IsNaN(x) OrElse Double.IsNaN(y) Then Continue For
                    Dim fnt As Font = If(t.Style.Font, Font)
                    Dim size As SizeF = g.MeasureString(t.Content, fnt)
                    Dim cx As Single = mapX(x), cy As Single = mapY(y)
                    Select Case t.Position
                        Case C1.Chart.Annotation.AnnotationPosition.Top : cy -= size.Height / 2 + 2
                        Case C1.Chart.Annotation.AnnotationPosition.Bottom : cy += size.Height / 2 + 2
                        Case C1.Chart.Annotation.AnnotationPosition.Left : cx -= size.Width / 2 + 2
                        Case C1.Chart.Annotation.AnnotationPosition.Right : cx += size.Width / 2 + 2
                    End Select
                    Using br As New SolidBrush(If(t.Style.StrokeColor.IsEmpty, ForeColor, t.Style.StrokeColor))
                        g.DrawString(t.Content, fnt, br, cx, cy, sf)
                    End Using
                Next
            Next
        End Sub

        ''' <summary>Draws a header (at the top) or footer (at the bottom) and returns what is left of rc.</summary>
        Private Function DrawTitle(g As Graphics, title As ChartTitle, rc As Rectangle, atTop As Boolean) As Rectangle
            If String.IsNullOrEmpty(title.Content) Then Return rc
            Dim fnt As Font = If(title.Style.Font, Font)
            Dim h As Integer = CInt(Math.Ceiling(g.MeasureString(title.Content, fnt, rc.Width).Height))
            Dim sf As New StringFormat With {.Alignment = If(title.HorizontalAlignment = HorizontalAlignment.Left, StringAlignment.Near,
                If(title.HorizontalAlignment = HorizontalAlignment.Right, StringAlignment.Far, StringAlignment.Center))}
            Using br As New SolidBrush(If(title.Style.StrokeColor.IsEmpty, ForeColor, title.Style.StrokeColor))
                g.DrawString(title.Content, fnt, br, New RectangleF(rc.Left, If(atTop, rc.Top, rc.Bottom - h), rc.Width, h), sf)
            End Using
            Return New Rectangle(rc.Left, If(atTop, rc.Top + h + 4, rc.Top), rc.Width, rc.Height - h - 4)
        End Function

        ''' <summary>Draws the legend (one entry per named series) at its position and returns what is left of rc.</summary>
        Private Function DrawLegend(g As Graphics, rc As Rectangle) As Rectangle
            Dim items As New List(Of C1.Win.Chart.Series)
            For Each ser As C1.Win.Chart.Series In Series
                If Not String.IsNullOrEmpty(ser.Name) Then items.Add(ser)
            Next
            If items.Count = 0 Then Return rc

            Const SampleW As Integer = 24, Pad As Integer = 4
            Dim lineH As Single = Font.GetHeight(g) + 2
            Dim onSide As Boolean = Legend.Position <> Position.Top AndAlso Legend.Position <> Position.Bottom
            Dim vertical As Boolean = If(Legend.Orientation = C1.Chart.Orientation.Auto, onSide, Legend.Orientation = C1.Chart.Orientation.Vertical)
            Dim widths As New List(Of Single)
            For Each ser As C1.Win.Chart.Series In items
                widths.Add(SampleW + Pad + g.MeasureString(ser.Name, Font).Width + Pad)
            Next

            '-- place the entries (relative to the legend's top left corner); horizontal ones wrap
            Dim spots As New List(Of PointF)
            Dim w As Single = 0, x As Single = Pad, y As Single = Pad
            For i As Integer = 0 To items.Count - 1
                If vertical Then
                    spots.Add(New PointF(Pad, Pad + i * lineH))
                    w = Math.Max(w, widths(i))
                Else
                    If x > Pad AndAlso x + widths(i) > rc.Width - 2 * Pad Then x = Pad : y += lineH
                    spots.Add(New PointF(x, y))
                    x += widths(i)
                    w = Math.Max(w, x - Pad)
                End If
            Next
            w += 2 * Pad
            Dim h As Single = If(vertical, items.Count * lineH, y - Pad + lineH) + 2 * Pad

            Dim box As RectangleF
            Select Case Legend.Position
                Case Position.Left
                    box = New RectangleF(rc.Left, rc.Top + (rc.Height - h) / 2, w, h)
                    rc = New Rectangle(CInt(rc.Left + w + Pad), rc.Top, CInt(rc.Width - w - Pad), rc.Height)
                Case Position.Top
                    box = New RectangleF(rc.Left + (rc.Width - w) / 2, rc.Top, w, h)
                    rc = New Rectangle(rc.Left, CInt(rc.Top + h + Pad), rc.Width, CInt(rc.Height - h - Pad))
                Case Position.Bottom
                    box = New RectangleF(rc.Left + (rc.Width - w) / 2, rc.Bottom - h, w, h)
                    rc = New Rectangle(rc.Left, rc.Top, rc.Width, CInt(rc.Height - h - Pad))
                Case Else
                    box = New RectangleF(rc.Right - w, rc.Top + (rc.Height - h) / 2, w, h)
                    rc = New Rectangle(rc.Left, rc.Top, CInt(rc.Width - w - Pad), rc.Height)
            End Select

            If Legend.BorderStyle.LinePattern <> LinePatternEnum.None Then
                Using pen As Pen = MakePen(Legend.BorderStyle, ForeColor)
                    g.DrawRectangle(pen, box.X, box.Y, box.Width, box.Height)
                End Using
            End If
            Using br As New SolidBrush(ForeColor)
                For i As Integer = 0 To items.Count - 1
                    Dim ser As C1.Win.Chart.Series = items(i)
                    Dim color As Color = SeriesColor(ser, Series.IndexOf(ser))
                    Dim sx As Single = box.X + spots(i).X
                    Dim mid As Single = box.Y + spots(i).Y + lineH / 2
                    If DrawsLines(ser) Then
                        Using pen As Pen = MakePen(ser.Style, color)
                            g.DrawLine(pen, sx, mid, sx + SampleW, mid)
                        End Using
                    End If
                    If DrawsSymbols(ser) Then DrawSymbol(g, ser, color, New PointF(sx + SampleW / 2.0F, mid))
                    g.DrawString(ser.Name, Font, br, New RectangleF(sx + SampleW + Pad, box.Y + spots(i).Y, widths(i), lineH),
                        New StringFormat With {.LineAlignment = StringAlignment.Center})
                Next
            End Using
            Return rc
        End Function

        ''' <summary>Line and LineSymbols draw lines (unless the series' line pattern is None).</summary>
        Private Function DrawsLines(ser As C1.Win.Chart.Series) As Boolean
            Return If(ser.ChartType, ChartType) <> ChartType.Scatter AndAlso ser.Style.LinePattern <> LinePatternEnum.None
        End Function

        ''' <summary>Scatter and LineSymbols draw symbols.</summary>
        Private Function DrawsSymbols(ser As C1.Win.Chart.Series) As Boolean
            Return If(ser.ChartType, ChartType) <> ChartType.Line
        End Function

        Private Shared Function SeriesColor(ser As C1.Win.Chart.Series, index As Integer) As Color
            Return If(ser.Style.StrokeColor.IsEmpty, Palette(Math.Max(index, 0) Mod Palette.Length), ser.Style.StrokeColor)
        End Function

        Private Shared Sub DrawSymbol(g As Graphics, ser As C1.Win.Chart.Series, seriesColor As Color, pt As PointF)
            Dim stroke As Color = If(ser.SymbolStyle.StrokeColor.IsEmpty, seriesColor, ser.SymbolStyle.StrokeColor)
            Dim fill As Color = If(ser.SymbolStyle.FillColor.IsEmpty, stroke, ser.SymbolStyle.FillColor)
            Dim r As Single = ser.SymbolSize / 2.0F
            Dim x As Single = pt.X, y As Single = pt.Y
            Dim shape() As PointF = Nothing
            Using pen As New Pen(stroke), br As New SolidBrush(fill)
                Select Case ser.SymbolMarker
                    Case SymbolMarker.Circle
                        g.FillEllipse(br, x - r, y - r, 2 * r, 2 * r)
                        g.DrawEllipse(pen, x - r, y - r, 2 * r, 2 * r)
                    Case SymbolMarker.Dot
                        g.DrawEllipse(pen, x - r / 2, y - r / 2, r, r)
                    Case SymbolMarker.Box
                        shape = {New PointF(x - r, y - r), New PointF(x + r, y - r), New PointF(x + r, y + r), New PointF(x - r, y + r)}
                    Case SymbolMarker.Diamond
                        shape = {New PointF(x, y - r), New PointF(x + r, y), New PointF(x, y + r), New PointF(x - r, y)}
                    Case SymbolMarker.Triangle
                        shape = {New PointF(x, y - r), New PointF(x + r, y + r), New PointF(x - r, y + r)}
                    Case SymbolMarker.InvertedTriangle
                        shape = {New PointF(x - r, y - r), New PointF(x + r, y - r), New PointF(x, y + r)}
                    Case SymbolMarker.Cross
                        g.DrawLine(pen, x - r, y - r, x + r, y + r)
                        g.DrawLine(pen, x - r, y + r, x + r, y - r)
                    Case SymbolMarker.Plus
                        g.DrawLine(pen, x - r, y, x + r, y)
                        g.DrawLine(pen, x, y - r, x, y + r)
                    Case SymbolMarker.Star
                        g.DrawLine(pen, x - r, y - r, x + r, y + r)
                        g.DrawLine(pen, x - r, y + r, x + r, y - r)
                        g.DrawLine(pen, x - r, y, x + r, y)
                        g.DrawLine(pen, x, y - r, x, y + r)
                    Case SymbolMarker.HorizontalLine
                        g.DrawLine(pen, x - r, y, x + r, y)
                    Case SymbolMarker.VerticalLine
                        g.DrawLine(pen, x, y - r, x, y + r)
                End Select
                If shape IsNot Nothing Then
                    g.FillPolygon(br, shape)
                    g.DrawPolygon(pen, shape)
                End If
            End Using
        End Sub

        Private Shared Function MakePen(style As ChartStyle, defaultColor As Color) As Pen
            Dim pen As New Pen(If(style.StrokeColor.IsEmpty, defaultColor, style.StrokeColor), style.StrokeWidth)
            If style.LinePattern = LinePatternEnum.Dash Then pen.DashStyle = DashStyle.Dash
            If style.LinePattern = LinePatternEnum.Dot Then pen.DashStyle = DashStyle.Dot
            Return pen
        End Function

        ''' <summary>Pixel position of a data value between the pixel ends p0 (at the minimum) and p1.</summary>
        Private Shared Function MapValue(v As Double, range() As Double, p0 As Single, p1 As Single, reversed As Boolean) As Single
            Dim f As Double = (v - range(0)) / (range(1) - range(0))
            If reversed Then f = 1 - f
            ' Far-off values are kept near the plot so they cannot overflow the drawing.
            Return CSng(Math.Max(-10000, Math.Min(10000, p0 + f * (p1 - p0))))
        End Function

        ''' <summary>The tick values inside a range.</summary>
        Private Shared Function Ticks(range() As Double) As List(Of Double)
            Dim dStep As Double = NiceStep(range(1) - range(0))
            Dim list As New List(Of Double)
            Dim n As Double = Math.Ceiling(range(0) / dStep - 0.000001)
            Do While n * dStep <= range(1) + dStep * 0.000001
                list.Add(n * dStep)
                n += 1
            Loop
            Return list
        End Function

        ''' <summary>
        ''' Tick labels here always use a fixed number of decimals taken from the tick step. For
        ''' example, a step of 0.5 gives one decimal, and a step of 20 gives none. No axis format
        ''' string is applied, unlike the real Axis, which can take a Format string for its labels.
        ''' </summary>
        Private Shared Function TickLabel(v As Double, range() As Double) As String
            Dim decimals As Integer = CInt(Math.Max(0, -Math.Floor(Math.Log10(NiceStep(range(1) - range(0))))))
            Return v.ToString("F" & decimals)
        End Function

    End Class

End Namespace
