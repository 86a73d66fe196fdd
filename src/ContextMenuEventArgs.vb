''' <summary>
''' Carries the chosen context-menu action together with a public Cancel flag, which starts False
''' and can be set by whoever receives the event.
''' </summary>
Public Class ContextMenuEventArgs
    Public Enum ContextMenuTypeEnum
        Fill
        Cut
        Copy
        Paste
        Delete
        SelectAll
        Find
        Replace
        Add
        Multiply
        Series
        AppendRows
        InsertRows
        DeleteRows
        Print
        Excel
        Graph
    End Enum
    Public ContextMenuType As ContextMenuTypeEnum
    Public Cancel As Boolean
    '
    Friend Sub New(ByVal _ContextMenuType As ContextMenuTypeEnum)
        ContextMenuType = _ContextMenuType
    End Sub
    ''' <summary>
    ''' Leaves ContextMenuType at its default, Fill, the enum's first value.
    ''' </summary>
    Friend Sub New()
    End Sub
End Class
