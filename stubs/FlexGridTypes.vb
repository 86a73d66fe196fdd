' Stand-in for the ComponentOne FlexGrid control, which is not available here. Written from the
' program's callers: the helper types, collections and enumerations they use.

Namespace C1.Win.FlexGrid

    Public Delegate Sub RowColEventHandler(ByVal sender As Object, ByVal e As RowColEventArgs)
    Public Delegate Sub ValidateEditEventHandler(ByVal sender As Object, ByVal e As ValidateEditEventArgs)

    Public Class RowColEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Col As Integer
        ' Set by a BeforeEdit handler to keep the cell from being edited.
        Public Property Cancel As Boolean
        Public Sub New(ByVal row As Integer, ByVal col As Integer)
            Me.Row = row
            Me.Col = col
        End Sub
    End Class

    Public Class ValidateEditEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Col As Integer
        ' True keeps the editor open and the cell's old value.
        Public Property Cancel As Boolean
        Public Sub New(ByVal row As Integer, ByVal col As Integer)
            Me.Row = row
            Me.Col = col
        End Sub
    End Class

    Public Enum AllowDraggingEnum
        None
        Columns
        Rows
        Both
    End Enum

    Public Enum AllowResizingEnum
        None
        Columns
        Rows
        Both
    End Enum

    Public Enum AllowSortingEnum
        None
        Free
    End Enum

    Public Enum ColumnPickerSearchMode
        None
        [Default]
        Contains
        ContainsWordsStartingWith
    End Enum

    Public Enum HighLightEnum
        Never
        Always
        WithFocus
    End Enum

    Public Enum KeyActionEnum
        None
        MoveDown
        MoveAcross
    End Enum

    ''' <summary>Designer settings of the column picker; kept, not used.</summary>
    Public Class ColumnPickerInfo
        Public Property SearchMode As ColumnPickerSearchMode
        Public Property ShowColumnMenuItem As Boolean
        Public Property ShowToolButton As Boolean
    End Class

    Public Class CellStyle
        Private ReadOnly Grid As C1FlexGrid
        Private mFont As Font

        Public ReadOnly Property Name As String

        ' The grid's font until one is set.
        Public Property Font As Font
            Get
                Return If(mFont, Grid.Font)
            End Get
            Set(ByVal value As Font)
                mFont = value
                Grid.Invalidate()
            End Set
        End Property

        Friend Sub New(ByVal grid As C1FlexGrid, ByVal name As String)
            Me.Grid = grid
            Me.Name = name
        End Sub
    End Class

    Public Class CellStyleCollection
        Private ReadOnly List As New Dictionary(Of String, CellStyle)(StringComparer.OrdinalIgnoreCase)

        Private ReadOnly Grid As C1FlexGrid

        Friend Sub New(ByVal grid As C1FlexGrid)
            Me.Grid = grid
            Normal = New CellStyle(grid, "Normal")
            List.Add("Normal", Normal)
        End Sub

        Public ReadOnly Property Normal As CellStyle

        Public Function Add(ByVal name As String) As CellStyle
            Dim s As New CellStyle(Grid, name)
            List(name) = s
            Return s
        End Function

        Default Public ReadOnly Property Item(ByVal name As String) As CellStyle
            Get
                Dim s As CellStyle = Nothing
                List.TryGetValue(name, s)
                Return s
            End Get
        End Property
    End Class

    ''' <summary>A block of cells; Style reads the first cell's style and sets it on all.</summary>
    Public Structure CellRange
        Private ReadOnly Grid As C1FlexGrid
        Public ReadOnly r1, c1, r2, c2 As Integer

        Friend Sub New(ByVal grid As C1FlexGrid, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer)
            Me.Grid = grid
            ' The corners are put in order here, so r1 is never above r2 and c1 never above c2,
            ' and the Style loops always run. ComponentOne's CellRange keeps the corners as given,
            ' such as a selection dragged upward, and leaves ordering to its Normalize method and
            ' its TopRow, BottomRow, LeftCol and RightCol properties.
            Me.r1 = Math.Min(r1, r2) : Me.r2 = Math.Max(r1, r2)
            Me.c1 = Math.Min(c1, c2) : Me.c2 = Math.Max(c1, c2)
        End Sub

        Public Property Style As CellStyle
            Get
                Return Grid.GetCellStyle(r1, c1)
            End Get
            Set(ByVal value As CellStyle)
                For r As Integer = r1 To r2
                    For c As Integer = c1 To c2
                        Grid.SetCellStyle(r, c, value)
                    Next
                Next
            End Set
        End Property
    End Structure

    Public Class Node
        Private ReadOnly Owner As Row
        Private mCollapsed As Boolean

        Friend Sub New(ByVal row As Row)
            Owner = row
        End Sub

        Public ReadOnly Property Row As Row
            Get
                Return Owner
            End Get
        End Property

        Public Property Level As Integer

        ' A collapsed node hides the rows under it, up to the next node of the same or a
        ' higher level.
        Public Property Collapsed As Boolean
            Get
                Return mCollapsed
            End Get
            Set(ByVal value As Boolean)
                mCollapsed = value
                Owner.Grid.RowsChanged()
            End Set
        End Property
    End Class

    Public Class Row
        Friend ReadOnly Grid As C1FlexGrid
        Friend ReadOnly Values As New List(Of Object)
        Friend ReadOnly CellStyles As New Dictionary(Of Integer, CellStyle)
        Private mNode As Node
        Private mVisible As Boolean = True

        Friend Sub New(ByVal grid As C1FlexGrid)
            Me.Grid = grid
        End Sub

        Public ReadOnly Property Index As Integer
            Get
                Return Grid.Rows.IndexOf(Me)
            End Get
        End Property

        ' Set on outline rows (headings); a node row gets a Node.
        Public Property IsNode As Boolean
            Get
                Return mNode IsNot Nothing
            End Get
            Set(ByVal value As Boolean)
                If value AndAlso mNode Is Nothing Then
                    mNode = New Node(Me)
                ElseIf Not value Then
                    mNode = Nothing
                End If
                Grid.RowsChanged()
            End Set
        End Property

        Public ReadOnly Property Node As Node
            Get
                Return mNode
            End Get
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(ByVal value As Boolean)
                mVisible = value
                Grid.RowsChanged()
            End Set
        End Property

        Friend Property Value(ByVal col As Integer) As Object
            Get
                If col < Values.Count Then Return Values(col)
                Return Nothing
            End Get
            Set(ByVal v As Object)
                Do While Values.Count <= col
                    Values.Add(Nothing)
                Loop
                Values(col) = v
            End Set
        End Property
    End Class

    Public Class RowCollection
        Private ReadOnly Grid As C1FlexGrid
        Private ReadOnly List As New List(Of Row)
        Private mFixed As Integer = 1

        Friend Sub New(ByVal grid As C1FlexGrid)
            Me.Grid = grid
        End Sub

        ' Rows added keep the existing rows and their values.
        Public Property Count As Integer
            Get
                Return List.Count
            End Get
            Set(ByVal value As Integer)
                If value < 0 Then value = 0
                Do While List.Count < value
                    List.Add(New Row(Grid))
                Loop
                If List.Count > value Then List.RemoveRange(value, List.Count - value)
                Grid.RowsChanged()
            End Set
        End Property

        Public Property Fixed As Integer
            Get
                Return mFixed
            End Get
            Set(ByVal value As Integer)
                mFixed = value
                Grid.RowsChanged()
            End Set
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Row
            Get
                Return List(index)
            End Get
        End Property

        Public Function Add() As Row
            Return Insert(List.Count)
        End Function

        Public Function Insert(ByVal index As Integer) As Row
            Dim r As New Row(Grid)
            List.Insert(index, r)
            Grid.RowsChanged()
            Return r
        End Function

        Public Sub Remove(ByVal index As Integer)
            List.RemoveAt(index)
            Grid.RowsChanged()
        End Sub

        Friend Function IndexOf(ByVal r As Row) As Integer
            Return List.IndexOf(r)
        End Function
    End Class

    Public Class Column
        Friend ReadOnly Grid As C1FlexGrid
        Private mVisible As Boolean = True
        Private mWidth As Integer = -1

        Friend Sub New(ByVal grid As C1FlexGrid)
            Me.Grid = grid
        End Sub

        Public ReadOnly Property Index As Integer
            Get
                Return Grid.Cols.IndexOf(Me)
            End Get
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(ByVal value As Boolean)
                mVisible = value
                Grid.RowsChanged()
            End Set
        End Property

        ' Choices of the cell editor: "|"-separated items, a leading "|" allows typing
        ' other text, "..." gives a button.
        Public Property ComboList As String = ""

        ' Width in pixels; -1 means the grid's default.
        Public Property Width As Integer
            Get
                Return mWidth
            End Get
            Set(ByVal value As Integer)
                mWidth = value
                Grid.RowsChanged()
            End Set
        End Property

        Public Property WidthDisplay As Integer
            Get
                Return Grid.ColWidth(Index)
            End Get
            Set(ByVal value As Integer)
                Width = value
            End Set
        End Property
    End Class

    Public Class ColumnCollection
        Private ReadOnly Grid As C1FlexGrid
        Private ReadOnly List As New List(Of Column)
        Private mFixed As Integer = 1

        Friend Sub New(ByVal grid As C1FlexGrid)
            Me.Grid = grid
        End Sub

        ' Columns added or removed at the end; the cells of the kept columns stay.
        Public Property Count As Integer
            Get
                Return List.Count
            End Get
            Set(ByVal value As Integer)
                If value < 0 Then value = 0
                Do While List.Count < value
                    List.Add(New Column(Grid))
                Loop
                If List.Count > value Then
                    List.RemoveRange(value, List.Count - value)
                    For r As Integer = 0 To Grid.Rows.Count - 1
                        With Grid.Rows(r)
                            If .Values.Count > value Then .Values.RemoveRange(value, .Values.Count - value)
                        End With
                    Next
                End If
                Grid.RowsChanged()
            End Set
        End Property

        Public Property Fixed As Integer
            Get
                Return mFixed
            End Get
            Set(ByVal value As Integer)
                mFixed = value
                Grid.RowsChanged()
            End Set
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Column
            Get
                Return List(index)
            End Get
        End Property

        Friend Function IndexOf(ByVal c As Column) As Integer
            Return List.IndexOf(c)
        End Function
    End Class

End Namespace
