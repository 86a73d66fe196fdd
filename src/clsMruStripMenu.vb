Option Strict Off
Option Explicit On

''' <summary>
''' The list of most recently used files, shown as the entries of a menu item's submenu, newest
''' first. The list is kept in the registry ("DOSAG", "Recent Files"), and a click on an entry calls
''' back the owner with the entry's number (from 1) and file name.
''' </summary>
Friend Class clsMruStripMenu

    Friend Delegate Sub ClickedHandler(ByVal Number As Integer, ByVal FileName As String)

    Private Const MaxEntries As Integer = 4
    Private ParentMenu As ToolStripMenuItem
    Private Clicked As ClickedHandler

    Friend Sub New(ByVal ParentMenu As ToolStripMenuItem, ByVal Clicked As ClickedHandler)
        Me.ParentMenu = ParentMenu
        Me.Clicked = Clicked
        LoadFromRegistry()
    End Sub

    ''' <summary>
    ''' Puts FileName at the top of the list; the oldest entry drops off a full list.
    ''' </summary>
    Friend Sub AddFile(ByVal FileName As String)
        RemoveFile(FileName)
        Dim Item As New ToolStripMenuItem(FileName)
        Item.Tag = FileName
        AddHandler Item.Click, AddressOf Entry_Click
        ParentMenu.DropDownItems.Insert(0, Item)
        While ParentMenu.DropDownItems.Count > MaxEntries
            ParentMenu.DropDownItems.RemoveAt(MaxEntries)
        End While
        Renumber()
    End Sub

    Friend Sub RemoveFile(ByVal FileName As String)
        For i As Integer = ParentMenu.DropDownItems.Count - 1 To 0 Step -1
            If ParentMenu.DropDownItems(i).Tag = FileName Then ParentMenu.DropDownItems.RemoveAt(i)
        Next
        Renumber()
    End Sub

    Friend Sub LoadFromRegistry()
        ParentMenu.DropDownItems.Clear()
        ' Added oldest first, so the first entry ends on top.
        For i As Integer = MaxEntries To 1 Step -1
            Dim FileName As String = GetSetting("DOSAG", "Recent Files", "File" & i, "")
            If FileName <> "" Then AddFile(FileName)
        Next
    End Sub

    Friend Sub SaveToRegistry()
        For i As Integer = 1 To MaxEntries
            SaveSetting("DOSAG", "Recent Files", "File" & i, If(i <= ParentMenu.DropDownItems.Count, ParentMenu.DropDownItems(i - 1).Tag, ""))
        Next
    End Sub

    ''' <summary>
    ''' Captions are "&amp;1 file name", "&amp;2 file name", ... in list order.
    ''' </summary>
    Private Sub Renumber()
        For i As Integer = 0 To ParentMenu.DropDownItems.Count - 1
            ParentMenu.DropDownItems(i).Text = "&" & (i + 1) & " " & ParentMenu.DropDownItems(i).Tag
        Next
    End Sub

    Private Sub Entry_Click(ByVal sender As Object, ByVal e As EventArgs)
        Clicked(ParentMenu.DropDownItems.IndexOf(sender) + 1, sender.Tag)
    End Sub

End Class
