Option Strict Off
Option Explicit On

''' <summary>
''' The list of most recently used files shown under a menu item. The list is kept in the registry
''' and a click on an entry calls back the owner with the entry's number and file name.
''' </summary>
Friend Class clsMruStripMenu

    Friend Delegate Sub ClickedHandler(ByVal Number As Integer, ByVal FileName As String)

    Friend Sub New(ByVal MenuItem As ToolStripMenuItem, ByVal Clicked As ClickedHandler, ByVal RegistryKey As String)
    End Sub

    Friend Sub AddFile(ByVal FileName As String)
    End Sub

    Friend Sub RemoveFile(ByVal FileName As String)
    End Sub

    Friend Sub LoadFromRegistry()
    End Sub

    Friend Sub SaveToRegistry()
    End Sub

End Class
