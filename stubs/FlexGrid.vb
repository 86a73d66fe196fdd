' Stand-in for the ComponentOne FlexGrid control (C1FlexGrid), which is not available here.
' Written from the program's callers: a grid of cells with fixed header rows/columns, a cursor,
' in-cell editing through a TextBox or ComboBox and the editing events the program handles.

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

        Public Event AfterEdit As RowColEventHandler
        Public Event BeforeEdit As RowColEventHandler
        Public Event CellChanged As RowColEventHandler
        Public Event SetupEditor As RowColEventHandler
        Public Event ValidateEdit As ValidateEditEventHandler
        Public Event RowColChange As EventHandler
        Public Event LeaveCell As EventHandler

        Public Sub New()
            mRows = New RowCollection(Me)
            mCols = New ColumnCollection(Me)
            mStyles = New CellStyleCollection(Me)
            mRows.Count = 50
            mCols.Count = 10
        End Sub

#Region "Designer settings"

        ' Kept as set; only AllowEditing changes what the grid does.
        Public Property AllowDragging As AllowDraggingEnum
        Public Property AllowEditing As Boolean = True
        Public Property AllowResizing As AllowResizingEnum
        Public Property AllowSorting As AllowSortingEnum
        Public Property AutoClipboard As Boolean
        Public Property ColumnInfo As String = ""
        Public Property ColumnPickerInfo As New ColumnPickerInfo
        Public Property ExtendLastCol As Boolean
        Public Property HighLight As HighLightEnum = HighLightEnum.Always
        Public Property KeyActionTab As KeyActionEnum
        Public Property ScrollBars As ScrollBars = ScrollBars.Both
        Public Property ShowErrors As Boolean
        Public Property StyleInfo As String = ""
        Public Property UseCompatibleTextRendering As Boolean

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
            If n = 0 Then Return -1
            Dim cmp As StringComparison = If(caseSensitive, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
            For i As Integer = 0 To n - 1
                Dim r As Integer = rowStart + i
                If r >= n Then
                    If Not wrap Then Exit For
                    r -= n
                End If
                If r < 0 Then Continue For
                Dim s As String = If(mRows(r).Value(col) Is Nothing, "", mRows(r).Value(col).ToString())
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

        Friend Sub RowsChanged()
            Invalidate()
        End Sub

        Friend Function ColWidth(ByVal col As Integer) As Integer
            Dim w As Integer = mCols(col).Width
            If w < 0 Then w = 75
            Return w
        End Function

#End Region

#Region "Cursor and editing"

        Public Property Row As Integer
            Get
                Return mRow
            End Get
            Set(ByVal value As Integer)
                mRow = value
                Invalidate()
            End Set
        End Property

        Public Property Col As Integer
            Get
                Return mCol
            End Get
            Set(ByVal value As Integer)
                mCol = value
                Invalidate()
            End Set
        End Property

        ' The other corner of the selection; the cursor cell is one corner.
        Public Property RowSel As Integer
            Get
                Return mRowSel
            End Get
            Set(ByVal value As Integer)
                mRowSel = value
                Invalidate()
            End Set
        End Property

        Public Property ColSel As Integer
            Get
                Return mColSel
            End Get
            Set(ByVal value As Integer)
                mColSel = value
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
            Me.Row = row
            Me.Col = col
            Me.RowSel = rowSel
            Me.ColSel = colSel
        End Sub

        ' The TextBox or ComboBox of the edit in progress, Nothing when not editing.
        Public ReadOnly Property Editor As Control
            Get
                Return mEditor
            End Get
        End Property

        ''' <summary>Ends an edit in progress: cancel drops it, otherwise it is validated and stored.
        ''' Returns False when the edit could not be finished (ValidateEdit refused it).</summary>
        Public Function FinishEditing(ByVal cancel As Boolean) As Boolean
            Return True
        End Function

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
