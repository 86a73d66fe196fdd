' Stand-in for the ComponentOne FlexGrid control (C1FlexGrid), which is not available here.
' Written from the program's callers: a grid of cells with fixed header rows/columns, a cursor
' and selection, scroll bars, outline rows, in-cell editing through a TextBox or ComboBox and the
' editing events the program handles.

Imports System.ComponentModel

Namespace C1.Win.FlexGrid

    Public Class C1FlexGrid
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly mRows As RowCollection
        Private ReadOnly mCols As ColumnCollection
        Private ReadOnly mStyles As CellStyleCollection
        Private mRow As Integer = -1
        Private mCol As Integer = -1
        Private mRowSel As Integer = -1
        Private mColSel As Integer = -1
        Private mEditor As Control
        Private TextEditor As TextBox
        Private ComboEditor As ComboBox
        Private EditRow, EditCol As Integer
        Private mColumnInfo As String = ""

        ' First scrollable row and column shown (indexes into the visible lists).
        Private TopRow, LeftCol As Integer
        Private ReadOnly VScroll As New VScrollBar
        Private ReadOnly HScroll As New HScrollBar
        Private InLayout As Boolean

        ' Width of one outline level and of the +/- box of a node row.
        Private Const Indent As Integer = 12

        ' Where the editors wait between edits.
        Private Shared ReadOnly OutOfSight As New Point(-1000, -1000)

        Public Event AfterEdit As RowColEventHandler
        Public Event BeforeEdit As RowColEventHandler
        Public Event CellChanged As RowColEventHandler
        Public Event SetupEditor As RowColEventHandler
        Public Event ValidateEdit As ValidateEditEventHandler
        Public Event RowColChange As EventHandler
        Public Event LeaveCell As EventHandler

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.Selectable, True)
            BackColor = SystemColors.Window
            VScroll.Dock = DockStyle.Right
            HScroll.Dock = DockStyle.Bottom
            VScroll.Visible = False
            HScroll.Visible = False
            AddHandler VScroll.ValueChanged, AddressOf Scrolled
            AddHandler HScroll.ValueChanged, AddressOf Scrolled
            Controls.Add(VScroll)
            Controls.Add(HScroll)
            mRows = New RowCollection(Me)
            mCols = New ColumnCollection(Me)
            mStyles = New CellStyleCollection(Me)
            mRows.Count = 50
            mCols.Count = 10
        End Sub

#Region "Designer settings"

        ' Kept as set; AllowEditing False refuses every edit.
        Public Property AllowDragging As AllowDraggingEnum
        Public Property AllowEditing As Boolean = True
        ''' <summary>
        ''' AllowResizing and AllowSorting, like AllowDragging above, change nothing in this stub.
        ''' No column can be dragged, resized with the mouse or sorted by a header click here,
        ''' whereas C1FlexGrid lets the user do these as far as the enum values allow.
        ''' </summary>
        Public Property AllowResizing As AllowResizingEnum
        Public Property AllowSorting As AllowSortingEnum
        ''' <summary>
        ''' Nothing is copied, cut or pasted here whatever this holds. In C1FlexGrid, True makes the
        ''' grid handle the clipboard keys itself for the selected cells.
        ''' </summary>
        Public Property AutoClipboard As Boolean
        Public Property ColumnPickerInfo As New ColumnPickerInfo
        Public Property ExtendLastCol As Boolean
        Public Property HighLight As HighLightEnum = HighLightEnum.Always
        Public Property KeyActionTab As KeyActionEnum
        Public Property ScrollBars As ScrollBars = ScrollBars.Both
        ''' <summary>
        ''' No error information is ever shown by this stub. In C1FlexGrid, True makes the grid
        ''' display error icons for the data errors that its data source reports through
        ''' IDataErrorInfo.
        ''' </summary>
        Public Property ShowErrors As Boolean
        ''' <summary>
        ''' The string is stored but never parsed, so it has no effect on Styles here. C1FlexGrid
        ''' builds its named cell styles from this designer string.
        ''' </summary>
        Public Property StyleInfo As String = ""
        ''' <summary>
        ''' Stored only; cells are always drawn with TextRenderer in OnPaint. C1FlexGrid switches
        ''' between GDI+ and GDI text drawing on this flag.
        ''' </summary>
        Public Property UseCompatibleTextRendering As Boolean

        ' Column layout written by the designer; its first two numbers, the column count and the
        ' fixed-column count, are applied.
        Public Property ColumnInfo As String
            Get
                Return mColumnInfo
            End Get
            Set(ByVal value As String)
                ' Column entries after the two counts, such as widths and captions, are ignored
                ' here. C1FlexGrid restores the whole designer column layout from this string.
                mColumnInfo = If(value, "")
                Dim Parts() As String = mColumnInfo.Split(","c)
                Dim n, f As Integer
                If Parts.Length > 1 AndAlso Integer.TryParse(Parts(0), n) AndAlso Integer.TryParse(Parts(1), f) Then
                    mCols.Count = n
                    mCols.Fixed = f
                End If
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

#End Region

#Region "Cells"

        Public ReadOnly Property Rows As RowCollection
            Get
                Return mRows
            End Get
        End Property

        Public ReadOnly Property Cols As ColumnCollection
            Get
                Return mCols
            End Get
        End Property

        Public ReadOnly Property Styles As CellStyleCollection
            Get
                Return mStyles
            End Get
        End Property

        ' Editor choices for the next edit, "|"-separated; used instead of the column's list
        ' when not empty (a BeforeEdit handler sets it per cell).
        Public Property ComboList As String = ""

        ' Setting a cell raises CellChanged.
        Default Public Property Item(ByVal row As Integer, ByVal col As Integer) As Object
            Get
                Return mRows(row).Value(col)
            End Get
            Set(ByVal value As Object)
                mRows(row).Value(col) = value
                Invalidate()
                OnCellChanged(New RowColEventArgs(row, col))
            End Set
        End Property

        Public Function GetCellRange(ByVal row As Integer, ByVal col As Integer) As CellRange
            Return New CellRange(Me, row, col, row, col)
        End Function

        Public Function GetCellRange(ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer) As CellRange
            Return New CellRange(Me, r1, c1, r2, c2)
        End Function

        Public Sub SetCellStyle(ByVal row As Integer, ByVal col As Integer, ByVal style As CellStyle)
            If style Is Nothing Then
                mRows(row).CellStyles.Remove(col)
            Else
                mRows(row).CellStyles(col) = style
            End If
            Invalidate()
        End Sub

        Friend Function GetCellStyle(ByVal row As Integer, ByVal col As Integer) As CellStyle
            Dim s As CellStyle = Nothing
            If mRows(row).CellStyles.TryGetValue(col, s) Then Return s
            Return Nothing
        End Function

        ''' <summary>Index of the first row from rowStart whose cell in col matches, or -1.</summary>
        Public Function FindRow(ByVal strFind As String, ByVal rowStart As Integer, ByVal col As Integer, ByVal caseSensitive As Boolean, ByVal fullMatch As Boolean, ByVal wrap As Boolean) As Integer
            Dim n As Integer = mRows.Count
            Dim cmp As StringComparison = If(caseSensitive, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
            For i As Integer = 0 To n - 1
                Dim r As Integer = rowStart + i
                If r >= n Then
                    If Not wrap Then Exit For
                    r -= n
                End If
                If r < 0 Then Continue For
                Dim s As String = CellText(r, col)
                If fullMatch Then
                    If String.Equals(s, strFind, cmp) Then Return r
                ElseIf s.IndexOf(strFind, cmp) >= 0 Then
                    Return r
                End If
            Next
            Return -1
        End Function

        ''' <summary>Empties every cell and drops the cell styles; rows and columns stay.</summary>
        Public Sub Clear()
            FinishEditing(True)
            For r As Integer = 0 To mRows.Count - 1
                mRows(r).Values.Clear()
                mRows(r).CellStyles.Clear()
            Next
            Invalidate()
        End Sub

        Friend Function CellText(ByVal row As Integer, ByVal col As Integer) As String
            Dim v As Object = mRows(row).Value(col)
            If v Is Nothing Then Return ""
            Return v.ToString()
        End Function

        ' Called when rows, columns or their visibility change.
        Friend Sub RowsChanged()
            If mRow >= mRows.Count Then mRow = mRows.Count - 1
            If mCol >= mCols.Count Then mCol = mCols.Count - 1
            If mRowSel >= mRows.Count Then mRowSel = mRows.Count - 1
            If mColSel >= mCols.Count Then mColSel = mCols.Count - 1
            If mEditor IsNot Nothing AndAlso (EditRow >= mRows.Count OrElse EditCol >= mCols.Count) Then FinishEditing(True)
            UpdateScrollBars()
            Invalidate()
        End Sub

#End Region

#Region "Layout"

        Private ReadOnly Property RowHeightDefault As Integer
            Get
                Return Font.Height + 4
            End Get
        End Property

        Private Function RowHeight(ByVal row As Integer) As Integer
            If row < mRows.Fixed Then
                ' Header rows grow with the lines of their captions.
                Dim Lines As Integer = 1
                For c As Integer = 0 To mCols.Count - 1
                    Lines = Math.Max(Lines, CellText(row, c).Split(ChrW(10)).Length)
                Next
                Return Lines * Font.Height + 4
            End If
            Return RowHeightDefault
        End Function

        Friend Function ColWidth(ByVal col As Integer) As Integer
            Dim w As Integer = mCols(col).Width
            If w < 0 Then w = 75
            Return w
        End Function

        ' Rows shown: visible rows not under a collapsed node.
        Private Function ShownRows(ByVal fixedPart As Boolean) As List(Of Integer)
            Dim List As New List(Of Integer)
            Dim HideBelow As Integer = -1
            For r As Integer = 0 To mRows.Count - 1
                Dim rw As Row = mRows(r)
                If rw.IsNode AndAlso HideBelow >= 0 AndAlso rw.Node.Level <= HideBelow Then HideBelow = -1
                If HideBelow < 0 AndAlso rw.Visible Then
                    If (r < mRows.Fixed) = fixedPart Then List.Add(r)
                    If rw.IsNode AndAlso rw.Node.Collapsed Then HideBelow = rw.Node.Level
                End If
            Next
            Return List
        End Function

        Private Function ShownCols(ByVal fixedPart As Boolean) As List(Of Integer)
            Dim List As New List(Of Integer)
            For c As Integer = 0 To mCols.Count - 1
                If mCols(c).Visible AndAlso (c < mCols.Fixed) = fixedPart Then List.Add(c)
            Next
            Return List
        End Function

        Private ReadOnly Property DataArea As Rectangle
            Get
                Dim r As Rectangle = ClientRectangle
                If VScroll.Visible Then r.Width -= VScroll.Width
                If HScroll.Visible Then r.Height -= HScroll.Height
                Return r
            End Get
        End Property

        ' The rows on screen with their top edges, fixed rows first.
        Private Function RowLayout() As List(Of KeyValuePair(Of Integer, Integer))
            Dim List As New List(Of KeyValuePair(Of Integer, Integer))
            Dim y As Integer = 0
            Dim Bottom As Integer = DataArea.Bottom
            For Each r As Integer In ShownRows(True)
                List.Add(New KeyValuePair(Of Integer, Integer)(r, y))
                y += RowHeight(r)
            Next
            Dim Scrolling As List(Of Integer) = ShownRows(False)
            For i As Integer = Math.Max(0, TopRow) To Scrolling.Count - 1
                If y >= Bottom Then Exit For
                List.Add(New KeyValuePair(Of Integer, Integer)(Scrolling(i), y))
                y += RowHeight(Scrolling(i))
            Next
            Return List
        End Function

        ' The columns on screen with their left edges and widths, fixed columns first.
        Private Function ColLayout() As List(Of Rectangle)
            Dim List As New List(Of Rectangle)
            Dim x As Integer = 0
            Dim Right As Integer = DataArea.Right
            For Each c As Integer In ShownCols(True)
                List.Add(New Rectangle(x, c, ColWidth(c), 0))
                x += ColWidth(c)
            Next
            Dim Scrolling As List(Of Integer) = ShownCols(False)
            For i As Integer = Math.Max(0, LeftCol) To Scrolling.Count - 1
                If x >= Right Then Exit For
                List.Add(New Rectangle(x, Scrolling(i), ColWidth(Scrolling(i)), 0))
                x += ColWidth(Scrolling(i))
            Next
            If ExtendLastCol AndAlso List.Count > 0 AndAlso x < Right Then
                Dim Last As Rectangle = List(List.Count - 1)
                Last.Width += Right - x
                List(List.Count - 1) = Last
            End If
            Return List
        End Function

        ' Screen rectangle of a cell, empty when it is not on screen.
        Private Function CellRect(ByVal row As Integer, ByVal col As Integer) As Rectangle
            For Each r As KeyValuePair(Of Integer, Integer) In RowLayout()
                If r.Key = row Then
                    For Each c As Rectangle In ColLayout()
                        If c.Y = col Then Return New Rectangle(c.X, r.Value, c.Width, RowHeight(row))
                    Next
                End If
            Next
            Return Rectangle.Empty
        End Function

        Private Sub HitTest(ByVal pt As Point, ByRef row As Integer, ByRef col As Integer)
            row = -1
            col = -1
            If Not DataArea.Contains(pt) Then Exit Sub
            For Each r As KeyValuePair(Of Integer, Integer) In RowLayout()
                If pt.Y >= r.Value AndAlso pt.Y < r.Value + RowHeight(r.Key) Then row = r.Key
            Next
            For Each c As Rectangle In ColLayout()
                If pt.X >= c.X AndAlso pt.X < c.X + c.Width Then col = c.Y
            Next
        End Sub

        ' Outline level of a row: a node's own level; a row below a node is one deeper.
        Private Function RowLevel(ByVal row As Integer) As Integer
            For r As Integer = row To 0 Step -1
                If mRows(r).IsNode Then Return mRows(r).Node.Level + If(r = row, 0, 1)
            Next
            Return -1
        End Function

        Private Sub UpdateScrollBars()
            If InLayout OrElse mRows Is Nothing OrElse mCols Is Nothing Then Exit Sub
            InLayout = True
            Try
                Dim FixedHeight, FixedWidth As Integer
                For Each r As Integer In ShownRows(True)
                    FixedHeight += RowHeight(r)
                Next
                For Each c As Integer In ShownCols(True)
                    FixedWidth += ColWidth(c)
                Next
                Dim ScrollRows As List(Of Integer) = ShownRows(False)
                Dim ScrollCols As List(Of Integer) = ShownCols(False)
                Dim TotalWidth As Integer = FixedWidth
                For Each c As Integer In ScrollCols
                    TotalWidth += ColWidth(c)
                Next
                Dim TotalHeight As Integer = FixedHeight + ScrollRows.Count * RowHeightDefault
                Dim NeedV As Boolean = (ScrollBars And ScrollBars.Vertical) <> 0 AndAlso TotalHeight > ClientSize.Height
                Dim NeedH As Boolean = (ScrollBars And ScrollBars.Horizontal) <> 0 AndAlso TotalWidth > ClientSize.Width - If(NeedV, VScroll.Width, 0)
                If Not NeedV Then NeedV = (ScrollBars And ScrollBars.Vertical) <> 0 AndAlso TotalHeight > ClientSize.Height - If(NeedH, HScroll.Height, 0)
                VScroll.Visible = NeedV
                HScroll.Visible = NeedH
                Dim Area As Rectangle = DataArea

                ' Vertical: one step per row; the last page shows the last row.
                Dim PageRows As Integer = Math.Max(1, (Area.Height - FixedHeight) \ RowHeightDefault)
                TopRow = Math.Max(0, Math.Min(TopRow, ScrollRows.Count - PageRows))
                If Not NeedV Then TopRow = 0
                VScroll.Minimum = 0
                VScroll.Maximum = Math.Max(0, ScrollRows.Count - 1)
                VScroll.LargeChange = PageRows
                VScroll.Value = Math.Min(TopRow, VScroll.Maximum)

                ' Horizontal: one step per column, up to the column that fills the last page.
                Dim LastLeft As Integer = ScrollCols.Count
                Dim w As Integer = FixedWidth
                Do While LastLeft > 0 AndAlso w + ColWidth(ScrollCols(LastLeft - 1)) <= Area.Width
                    LastLeft -= 1
                    w += ColWidth(ScrollCols(LastLeft))
                Loop
                LeftCol = Math.Max(0, Math.Min(LeftCol, LastLeft))
                If Not NeedH Then LeftCol = 0
                HScroll.Minimum = 0
                HScroll.LargeChange = Math.Max(1, ScrollCols.Count - LastLeft)
                HScroll.Maximum = Math.Max(0, ScrollCols.Count - 1)
                HScroll.Value = Math.Min(LeftCol, HScroll.Maximum)
            Finally
                InLayout = False
            End Try
            PlaceEditor()
        End Sub

        Private Sub Scrolled(ByVal sender As Object, ByVal e As EventArgs)
            If InLayout Then Exit Sub
            TopRow = VScroll.Value
            LeftCol = HScroll.Value
            PlaceEditor()
            Invalidate()
        End Sub

        ''' <summary>Scrolls so that the cell is on screen.</summary>
        Private Sub ShowCell(ByVal row As Integer, ByVal col As Integer)
            Dim ScrollRows As List(Of Integer) = ShownRows(False)
            Dim i As Integer = ScrollRows.IndexOf(row)
            If i >= 0 Then
                If i < TopRow Then
                    TopRow = i
                ElseIf i >= TopRow + VScroll.LargeChange Then
                    TopRow = i - VScroll.LargeChange + 1
                End If
            End If
            Dim ScrollCols As List(Of Integer) = ShownCols(False)
            i = ScrollCols.IndexOf(col)
            If i >= 0 Then
                If i < LeftCol Then
                    LeftCol = i
                Else
                    Do While LeftCol < i AndAlso CellRect(row, col).IsEmpty OrElse LeftCol < i AndAlso CellRect(row, col).Right > DataArea.Right
                        LeftCol += 1
                    Loop
                End If
            End If
            UpdateScrollBars()
            Invalidate()
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            UpdateScrollBars()
        End Sub

        Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
            MyBase.OnFontChanged(e)
            UpdateScrollBars()
        End Sub

#End Region

#Region "Painting"

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            Dim Area As Rectangle = DataArea
            g.SetClip(Area)
            Dim Columns As List(Of Rectangle) = ColLayout()
            Dim ShowSel As Boolean = HighLight = HighLightEnum.Always OrElse HighLight = HighLightEnum.WithFocus AndAlso ContainsFocus
            Dim Sel As CellRange = Selection
            Dim HasNodes As Boolean = False
            For r As Integer = 0 To mRows.Count - 1
                If mRows(r).IsNode Then HasNodes = True : Exit For
            Next

            Using GridPen As New Pen(Color.FromArgb(208, 215, 229)), FixedPen As New Pen(SystemColors.ControlDark), SelBrush As New SolidBrush(Color.FromArgb(153, 201, 239)), CursorBrush As New SolidBrush(Color.FromArgb(221, 236, 250))
                For Each rp As KeyValuePair(Of Integer, Integer) In RowLayout()
                    Dim r As Integer = rp.Key
                    Dim h As Integer = RowHeight(r)
                    Dim IsNode As Boolean = mRows(r).IsNode
                    For i As Integer = 0 To Columns.Count - 1
                        Dim c As Integer = Columns(i).Y
                        Dim Cell As New Rectangle(Columns(i).X, rp.Value, Columns(i).Width, h)
                        Dim Fixed As Boolean = r < mRows.Fixed OrElse c < mCols.Fixed
                        If Fixed OrElse IsNode Then
                            g.FillRectangle(SystemBrushes.Control, Cell)
                        ElseIf ShowSel AndAlso r = mRow AndAlso c = mCol Then
                            g.FillRectangle(CursorBrush, Cell)
                        ElseIf ShowSel AndAlso r >= Sel.r1 AndAlso r <= Sel.r2 AndAlso c >= Sel.c1 AndAlso c <= Sel.c2 Then
                            g.FillRectangle(SelBrush, Cell)
                        End If
                        g.DrawRectangle(If(Fixed, FixedPen, GridPen), Cell.X, Cell.Y, Cell.Width - 1, Cell.Height - 1)
                        If ShowSel AndAlso r = mRow AndAlso c = mCol AndAlso Not Fixed Then
                            g.DrawRectangle(SystemPens.Highlight, Cell.X, Cell.Y, Cell.Width - 2, Cell.Height - 2)
                        End If
                    Next

                    ' Texts after the backgrounds, so that a long left-aligned text runs on over
                    ' the empty cells to its right. Headers are centred, numbers right-aligned.
                    For i As Integer = 0 To Columns.Count - 1
                        Dim c As Integer = Columns(i).Y
                        Dim Text As String = CellText(r, c)
                        If Text = "" Then Continue For
                        Dim Flags As TextFormatFlags = TextFormatFlags.NoPrefix Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis
                        If r < mRows.Fixed Then
                            Flags = Flags Or TextFormatFlags.HorizontalCenter
                        ElseIf IsNumeric(mRows(r).Value(c)) AndAlso Not IsNode Then
                            Flags = Flags Or TextFormatFlags.Right
                        End If
                        Dim Cell As New Rectangle(Columns(i).X, rp.Value, Columns(i).Width, h)
                        Dim j As Integer = i + 1
                        Do While (Flags And (TextFormatFlags.HorizontalCenter Or TextFormatFlags.Right)) = 0 AndAlso j < Columns.Count AndAlso CellText(r, Columns(j).Y) = "" AndAlso Not (mEditor IsNot Nothing AndAlso EditRow = r AndAlso EditCol = Columns(j).Y)
                            Cell.Width += Columns(j).Width
                            j += 1
                        Loop
                        If HasNodes AndAlso c = 0 Then
                            ' Outline: a node row shows a +/- box, the rows below it are indented.
                            Dim Level As Integer = RowLevel(r)
                            Dim Box As Integer = Math.Max(0, Level) * Indent
                            If IsNode Then
                                Dim b As New Rectangle(Cell.X + Box + 2, Cell.Y + (h - 9) \ 2, 8, 8)
                                g.DrawRectangle(SystemPens.ControlDarkDark, b)
                                g.DrawLine(SystemPens.ControlText, b.X + 2, b.Y + 4, b.X + 6, b.Y + 4)
                                If mRows(r).Node.Collapsed Then g.DrawLine(SystemPens.ControlText, b.X + 4, b.Y + 2, b.X + 4, b.Y + 6)
                            End If
                            Cell.X += Box + Indent
                            Cell.Width -= Box + Indent
                        End If
                        Dim CellFont As Font = Font
                        ' Only the font of a cell style is used. Its colours, alignment and
                        ' borders are not drawn, and text alignment comes from the header/number
                        ' rule above. C1FlexGrid paints each cell with all of its style's
                        ' settings.
                        Dim Style As CellStyle = GetCellStyle(r, c)
                        If Style IsNot Nothing Then
                            CellFont = Style.Font
                        ElseIf r >= mRows.Fixed Then
                            CellFont = mStyles.Normal.Font
                        End If
                        If IsNode Then
                            Using Bold As New Font(CellFont, FontStyle.Bold)
                                TextRenderer.DrawText(g, Text, Bold, Rectangle.Inflate(Cell, -2, 0), SystemColors.ControlText, Flags)
                            End Using
                        Else
                            TextRenderer.DrawText(g, Text, CellFont, Rectangle.Inflate(Cell, -2, 0), SystemColors.ControlText, Flags)
                        End If
                    Next
                Next
            End Using
            g.ResetClip()
            If VScroll.Visible AndAlso HScroll.Visible Then
                g.FillRectangle(SystemBrushes.Control, Area.Right, Area.Bottom, VScroll.Width, HScroll.Height)
            End If
        End Sub

#End Region

#Region "Cursor and selection"

        ' Setting the cursor from code selects that single cell.
        Public Property Row As Integer
            Get
                Return mRow
            End Get
            Set(ByVal value As Integer)
                MoveTo(value, mCol, False)
            End Set
        End Property

        Public Property Col As Integer
            Get
                Return mCol
            End Get
            Set(ByVal value As Integer)
                MoveTo(mRow, value, False)
            End Set
        End Property

        ' The other corner of the selection; the cursor cell is one corner.
        Public Property RowSel As Integer
            Get
                Return mRowSel
            End Get
            Set(ByVal value As Integer)
                mRowSel = Math.Max(-1, Math.Min(value, mRows.Count - 1))
                Invalidate()
            End Set
        End Property

        Public Property ColSel As Integer
            Get
                Return mColSel
            End Get
            Set(ByVal value As Integer)
                mColSel = Math.Max(-1, Math.Min(value, mCols.Count - 1))
                Invalidate()
            End Set
        End Property

        ''' <summary>The selected block of cells, from the cursor cell to RowSel/ColSel.</summary>
        Public ReadOnly Property Selection As CellRange
            Get
                Return New CellRange(Me, mRow, mCol, mRowSel, mColSel)
            End Get
        End Property

        ''' <summary>Moves the cursor to (row, col) and selects up to (rowSel, colSel).</summary>
        Public Overloads Sub [Select](ByVal row As Integer, ByVal col As Integer, ByVal rowSel As Integer, ByVal colSel As Integer)
            MoveTo(row, col, False)
            Me.RowSel = rowSel
            Me.ColSel = colSel
        End Sub

        ' Moves the cursor, ending an edit first; LeaveCell before and RowColChange after a
        ' change. Extend keeps the other corner of the selection. False when an edit could not
        ' be finished.
        Private Function MoveTo(ByVal row As Integer, ByVal col As Integer, ByVal extend As Boolean) As Boolean
            row = Math.Max(-1, Math.Min(row, mRows.Count - 1))
            col = Math.Max(-1, Math.Min(col, mCols.Count - 1))
            If Not FinishEditing(False) Then Return False
            Dim Changed As Boolean = row <> mRow OrElse col <> mCol
            If Changed AndAlso mRow >= 0 AndAlso mCol >= 0 Then OnLeaveCell(EventArgs.Empty)
            If extend Then
                mRowSel = row
                mColSel = col
            Else
                mRow = row
                mCol = col
                mRowSel = row
                mColSel = col
            End If
            If row >= 0 AndAlso col >= 0 Then ShowCell(row, col)
            Invalidate()
            If Changed AndAlso Not extend Then OnRowColChange(EventArgs.Empty)
            Return True
        End Function

        Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.Home, Keys.End, Keys.PageUp, Keys.PageDown, Keys.Enter
                    Return True
                Case Keys.Tab
                    Return KeyActionTab <> KeyActionEnum.None
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        ' Typed characters are the grid's (they start an edit), not the form's mnemonics.
        Protected Overrides Function IsInputChar(ByVal charCode As Char) As Boolean
            Return Not Char.IsControl(charCode) OrElse MyBase.IsInputChar(charCode)
        End Function

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled OrElse mRows.Count = 0 OrElse mCols.Count = 0 Then Exit Sub
            Dim r As Integer = If(e.Shift, mRowSel, mRow)
            Dim c As Integer = If(e.Shift, mColSel, mCol)
            Select Case e.KeyCode
                Case Keys.Up : r = NextRow(r, -1)
                Case Keys.Down : r = NextRow(r, 1)
                Case Keys.Left : c = NextCol(c, -1)
                Case Keys.Right : c = NextCol(c, 1)
                Case Keys.PageUp : r = NextRow(r, -VScroll.LargeChange)
                Case Keys.PageDown : r = NextRow(r, VScroll.LargeChange)
                Case Keys.Home
                    c = NextCol(-1, 1)
                    If e.Control Then r = NextRow(-1, 1)
                Case Keys.End
                    c = NextCol(mCols.Count, -1)
                    If e.Control Then r = NextRow(mRows.Count, -1)
                Case Keys.Enter
                    r = NextRow(r, 1)
                Case Keys.Tab
                    MoveAcross(e.Shift)
                    e.Handled = True
                    Exit Sub
                Case Keys.F2
                    StartEditing(mRow, mCol)
                    e.Handled = True
                    Exit Sub
                Case Else
                    Exit Sub
            End Select
            MoveTo(r, c, e.Shift AndAlso e.KeyCode <> Keys.Enter)
            e.Handled = True
        End Sub

        ' The next shown, non-fixed row step rows away (or the last one in that direction).
        Private Function NextRow(ByVal row As Integer, ByVal steps As Integer) As Integer
            Dim List As List(Of Integer) = ShownRows(False)
            If List.Count = 0 Then Return mRow
            Dim i As Integer = List.IndexOf(row)
            If i < 0 Then i = If(steps > 0, -1, List.Count)
            Return List(Math.Max(0, Math.Min(List.Count - 1, i + steps)))
        End Function

        Private Function NextCol(ByVal col As Integer, ByVal steps As Integer) As Integer
            Dim List As List(Of Integer) = ShownCols(False)
            If List.Count = 0 Then Return mCol
            Dim i As Integer = List.IndexOf(col)
            If i < 0 Then i = If(steps > 0, -1, List.Count)
            Return List(Math.Max(0, Math.Min(List.Count - 1, i + steps)))
        End Function

        ' Tab: the next column, at the row's end the first column of the next row.
        Private Sub MoveAcross(ByVal back As Boolean)
            Dim c As Integer = NextCol(mCol, If(back, -1, 1))
            Dim r As Integer = mRow
            If c = mCol Then
                Dim r2 As Integer = NextRow(mRow, If(back, -1, 1))
                If r2 <> mRow Then
                    r = r2
                    c = If(back, NextCol(mCols.Count, -1), NextCol(-1, 1))
                End If
            End If
            MoveTo(r, c, False)
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            ' A typed character starts an edit with that character.
            If Not e.Handled AndAlso Not Char.IsControl(e.KeyChar) Then
                StartEditing(mRow, mCol, e.KeyChar.ToString())
                e.Handled = True
            End If
        End Sub

        ''' <summary>The row under the mouse, -1 when there is none.</summary>
        Public ReadOnly Property MouseRow As Integer
            Get
                Dim r, c As Integer
                HitTest(PointToClient(MousePosition), r, c)
                Return r
            End Get
        End Property

        Private Dragging As Boolean

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If mEditor Is Nothing Then Focus()
            Dim r, c As Integer
            HitTest(e.Location, r, c)
            If r < 0 OrElse c < 0 Then Exit Sub
            If mRows(r).IsNode AndAlso e.Button = MouseButtons.Left Then
                ' A click on a heading's +/- box opens or closes it.
                Dim Cell As Rectangle = CellRect(r, ShownCols(True).Concat(ShownCols(False)).FirstOrDefault())
                If e.X < Cell.X + Math.Max(0, mRows(r).Node.Level) * Indent + Indent + 2 Then
                    If Not FinishEditing(False) Then Exit Sub
                    mRows(r).Node.Collapsed = Not mRows(r).Node.Collapsed
                    Exit Sub
                End If
            End If
            If r < mRows.Fixed OrElse c < mCols.Fixed Then Exit Sub
            Dim Sel As CellRange = Selection
            If e.Button = MouseButtons.Right Then
                ' A right click inside the selection keeps it for the context menu.
                If r >= Sel.r1 AndAlso r <= Sel.r2 AndAlso c >= Sel.c1 AndAlso c <= Sel.c2 Then Exit Sub
                MoveTo(r, c, False)
            ElseIf e.Button = MouseButtons.Left Then
                If MoveTo(r, c, (ModifierKeys And Keys.Shift) <> 0) Then Dragging = True
            End If
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If Not Dragging OrElse e.Button <> MouseButtons.Left Then Exit Sub
            Dim r, c As Integer
            HitTest(e.Location, r, c)
            If r >= mRows.Fixed AndAlso c >= mCols.Fixed AndAlso (r <> mRowSel OrElse c <> mColSel) Then MoveTo(r, c, True)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            Dragging = False
        End Sub

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            MyBase.OnDoubleClick(e)
            Dim r, c As Integer
            HitTest(PointToClient(MousePosition), r, c)
            If r = mRow AndAlso c = mCol Then StartEditing(r, c)
        End Sub

        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            If Not VScroll.Visible Then Exit Sub
            FinishEditing(False)
            Dim v As Integer = VScroll.Value - Math.Sign(e.Delta) * 3
            VScroll.Value = Math.Max(0, Math.Min(v, VScroll.Maximum - VScroll.LargeChange + 1))
        End Sub

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            ' Without a cursor yet, it goes to the first cell that is not fixed.
            If mRow < 0 OrElse mCol < 0 Then MoveTo(NextRow(-1, 1), NextCol(-1, 1), False)
            Invalidate()
        End Sub

        Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
            MyBase.OnLostFocus(e)
            Invalidate()
        End Sub

#End Region

#Region "Editing"

        ' The TextBox or ComboBox of the edit in progress, Nothing when not editing.
        Public ReadOnly Property Editor As Control
            Get
                Return mEditor
            End Get
        End Property

        ''' <summary>
        ''' Opens the editor on a cell: BeforeEdit (a handler may cancel or set ComboList), then
        ''' SetupEditor with Editor set. Text, when given, replaces the cell's text.
        ''' </summary>
        Public Function StartEditing(ByVal row As Integer, ByVal col As Integer, Optional ByVal text As String = Nothing) As Boolean
            If Not FinishEditing(False) Then Return False
            If Not AllowEditing OrElse row < mRows.Fixed OrElse col < mCols.Fixed OrElse row >= mRows.Count OrElse col >= mCols.Count Then Return False
            If row <> mRow OrElse col <> mCol Then
                If Not MoveTo(row, col, False) Then Return False
            End If
            Dim e As New RowColEventArgs(row, col)
            OnBeforeEdit(e)
            If e.Cancel Then Return False

            ' The grid's list (set for this edit) comes before the column's. A leading "|" lets
            ' the user type other text; "..." alone means a plain text box here.
            Dim List As String = If(ComboList <> "", ComboList, mCols(col).ComboList)
            Dim Value As String = CellText(row, col)
            ' In C1FlexGrid, a list of "..." puts an ellipsis button on the cell that raises
            ' CellButtonClick, and "|..." also lets the user type. This stub gives "..." neither
            ' button nor event, and it treats "|..." as a list holding the single item "...".
            If List <> "" AndAlso List <> "..." Then
                If ComboEditor Is Nothing Then
                    ComboEditor = New ComboBox
                    AddEditor(ComboEditor)
                End If
                Dim cbo As ComboBox = ComboEditor
                cbo.Items.Clear()
                cbo.DropDownStyle = If(List.StartsWith("|"), ComboBoxStyle.DropDown, ComboBoxStyle.DropDownList)
                For Each s As String In List.TrimStart("|"c).Split("|"c)
                    cbo.Items.Add(s)
                Next
                If cbo.DropDownStyle = ComboBoxStyle.DropDown Then
                    cbo.Text = If(text, Value)
                Else
                    cbo.SelectedIndex = cbo.Items.IndexOf(Value)
                    If text IsNot Nothing Then
                        ' A typed letter picks the first item starting with it.
                        For i As Integer = 0 To cbo.Items.Count - 1
                            If cbo.Items(i).ToString.StartsWith(text, StringComparison.OrdinalIgnoreCase) Then cbo.SelectedIndex = i : Exit For
                        Next
                    End If
                End If
                mEditor = cbo
            Else
                If TextEditor Is Nothing Then
                    TextEditor = New TextBox
                    TextEditor.BorderStyle = BorderStyle.None
                    AddEditor(TextEditor)
                End If
                Dim txt As TextBox = TextEditor
                txt.Text = If(text, Value)
                If text Is Nothing Then txt.SelectAll() Else txt.SelectionStart = txt.Text.Length
                mEditor = txt
            End If
            EditRow = row
            EditCol = col
            mEditor.Font = Font
            PlaceEditor()
            OnSetupEditor(New RowColEventArgs(row, col))
            If mEditor IsNot Nothing Then
                ' Below the grid's other children, so that an error icon over it stays in sight.
                mEditor.SendToBack()
                mEditor.Focus()
            End If
            Invalidate()
            Return True
        End Function

        ' The two editors are made once and kept out of sight between edits. They are moved
        ' away rather than hidden: a hidden editor can pass the focus on to another control.
        Private Sub AddEditor(ByVal Ed As Control)
            Ed.TabStop = False
            Ed.Location = OutOfSight
            AddHandler Ed.KeyDown, AddressOf Editor_KeyDown
            AddHandler Ed.Leave, AddressOf Editor_Leave
            Controls.Add(Ed)
        End Sub

        Private Sub PlaceEditor()
            If mEditor Is Nothing Then Exit Sub
            Dim Cell As Rectangle = CellRect(EditRow, EditCol)
            If Cell.IsEmpty Then
                mEditor.Location = OutOfSight
            Else
                mEditor.Bounds = New Rectangle(Cell.X + 1, Cell.Y + 1, Cell.Width - 2, Cell.Height - 2)
            End If
        End Sub

        Private Sub Editor_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            Select Case e.KeyCode
                Case Keys.Escape
                    FinishEditing(True)
                    Focus()
                Case Keys.Enter
                    If FinishEditing(False) Then
                        Focus()
                        MoveTo(NextRow(mRow, 1), mCol, False)
                    End If
                Case Keys.Tab
                    If KeyActionTab = KeyActionEnum.None Then Exit Sub
                    If FinishEditing(False) Then
                        Focus()
                        MoveAcross(e.Shift)
                    End If
                Case Keys.Up, Keys.Down
                    ' In a text box the arrows end the edit and move; a list uses them itself.
                    If TypeOf sender Is ComboBox Then Exit Sub
                    If FinishEditing(False) Then
                        Focus()
                        MoveTo(NextRow(mRow, If(e.KeyCode = Keys.Up, -1, 1)), mCol, False)
                    End If
                Case Else
                    Exit Sub
            End Select
            e.Handled = True
            e.SuppressKeyPress = True
        End Sub

        Private Sub Editor_Leave(ByVal sender As Object, ByVal e As EventArgs)
            If sender Is mEditor Then FinishEditing(False)
        End Sub

        ''' <summary>
        ''' Ends an edit in progress. With cancel the cell keeps its value. Otherwise ValidateEdit
        ''' is raised: when a handler cancels, the editor stays open, the cell keeps its old value
        ''' and False is returned; else the text is stored (CellChanged) and AfterEdit raised.
        ''' True when no edit is left open.
        ''' </summary>
        Public Function FinishEditing(ByVal cancel As Boolean) As Boolean
            If mEditor Is Nothing Then Return True
            If Not cancel Then
                Dim v As New ValidateEditEventArgs(EditRow, EditCol)
                OnValidateEdit(v)
                If v.Cancel Then
                    If mEditor IsNot Nothing AndAlso Not mEditor.Focused Then BeginInvokeFocus(mEditor)
                    Return False
                End If
            End If
            Dim Ed As Control = mEditor
            Dim r As Integer = EditRow, c As Integer = EditCol
            mEditor = Nothing
            Dim Text As String = Ed.Text
            ' The grid takes the focus back before the editor is moved away, so that the focus
            ' does not pass on to another control.
            If Ed.ContainsFocus Then Focus()
            ' An error icon placed beside the editor goes with it.
            Ed.Location = OutOfSight
            If Not cancel Then
                ' A number stays a number when the new text is one.
                Dim Old As Object = mRows(r).Value(c)
                ' The stored type follows the old cell value: a number becomes Double when the
                ' text is numeric, and anything else stays a String. C1FlexGrid converts the
                ' edited text to the column's DataType instead, so typed values can differ from
                ' the real grid's.
                If Old IsNot Nothing AndAlso Not TypeOf Old Is String AndAlso IsNumeric(Old) AndAlso IsNumeric(Text) Then
                    Item(r, c) = CDbl(Text)
                Else
                    Item(r, c) = Text
                End If
                OnAfterEdit(New RowColEventArgs(r, c))
            End If
            Invalidate()
            Return True
        End Function

        ' Puts the focus back on the editor once the focus change in progress is over.
        Private Sub BeginInvokeFocus(ByVal Ed As Control)
            If IsHandleCreated Then
                BeginInvoke(New Action(Sub()
                                           If Ed Is mEditor Then Ed.Focus()
                                       End Sub))
            End If
        End Sub

#End Region

#Region "Events"

        Protected Overridable Sub OnBeforeEdit(ByVal e As RowColEventArgs)
            RaiseEvent BeforeEdit(Me, e)
        End Sub

        Protected Overridable Sub OnSetupEditor(ByVal e As RowColEventArgs)
            RaiseEvent SetupEditor(Me, e)
        End Sub

        Protected Overridable Sub OnValidateEdit(ByVal e As ValidateEditEventArgs)
            RaiseEvent ValidateEdit(Me, e)
        End Sub

        Protected Overridable Sub OnAfterEdit(ByVal e As RowColEventArgs)
            RaiseEvent AfterEdit(Me, e)
        End Sub

        Protected Overridable Sub OnCellChanged(ByVal e As RowColEventArgs)
            RaiseEvent CellChanged(Me, e)
        End Sub

        Protected Overridable Sub OnRowColChange(ByVal e As EventArgs)
            RaiseEvent RowColChange(Me, e)
        End Sub

        Protected Overridable Sub OnLeaveCell(ByVal e As EventArgs)
            RaiseEvent LeaveCell(Me, e)
        End Sub

#End Region

    End Class

End Namespace
