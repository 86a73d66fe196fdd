Imports C1.Win.FlexGrid

''' <summary>
''' The program's grid: fills and reads its cells row by row (SetRow/GetCell), builds the property
''' list (AddPropRow/GetPropRow) and the report tables (SetHeadings/AddRow/AddNote), keeps columns
''' and rows read-only, and offers a right-click menu of cell commands.
''' </summary>
Public Class MyFlexGrid
    Inherits C1FlexGrid

    ''' <summary>
    ''' Raised before a context-menu command runs; a handler sets e.Cancel to stop it.
    ''' </summary>
    Public Event BeforeContextMenu(ByVal sender As Object, ByVal e As ContextMenuEventArgs)

    ' Columns and rows whose cells cannot be edited; kept by object so that they go with the
    ' column or row when the grid is resized.
    Private ReadOnly ReadOnlyCols As New HashSet(Of Column)
    Private ReadOnly ReadOnlyRows As New HashSet(Of Row)
    ' The property row each caption was last read from (GetPropRow).
    Private ReadOnly PropRowsRead As New Dictionary(Of String, Integer)
    ' The text each property row was filled with (AddPropRow).
    Private ReadOnly PropRowsFilled As New Dictionary(Of Row, String)

    Public Sub New()
        Dim mnuContext As New ContextMenuStrip
        With mnuContext.Items
            .Add(MenuItem("Cu&t", My.Resources.CutHS, ContextMenuEventArgs.ContextMenuTypeEnum.Cut))
            .Add(MenuItem("&Copy", My.Resources.CopyHS, ContextMenuEventArgs.ContextMenuTypeEnum.Copy))
            .Add(MenuItem("&Paste", My.Resources.PasteHS, ContextMenuEventArgs.ContextMenuTypeEnum.Paste))
            .Add(MenuItem("&Delete", My.Resources.DeleteHS, ContextMenuEventArgs.ContextMenuTypeEnum.Delete))
            .Add(New ToolStripSeparator)
            .Add(MenuItem("Select &All", My.Resources.SelectAll, ContextMenuEventArgs.ContextMenuTypeEnum.SelectAll))
            .Add(MenuItem("&Find...", My.Resources.FindHS, ContextMenuEventArgs.ContextMenuTypeEnum.Find))
            .Add(MenuItem("&Replace...", Nothing, ContextMenuEventArgs.ContextMenuTypeEnum.Replace))
            .Add(New ToolStripSeparator)
            .Add(MenuItem("F&ill Down", My.Resources.Fill, ContextMenuEventArgs.ContextMenuTypeEnum.Fill))
            .Add(MenuItem("A&dd...", My.Resources.Add, ContextMenuEventArgs.ContextMenuTypeEnum.Add))
            .Add(MenuItem("&Multiply...", My.Resources.Multiply, ContextMenuEventArgs.ContextMenuTypeEnum.Multiply))
            .Add(MenuItem("&Series", My.Resources.Series, ContextMenuEventArgs.ContextMenuTypeEnum.Series))
            .Add(New ToolStripSeparator)
            .Add(MenuItem("Appe&nd Row", Nothing, ContextMenuEventArgs.ContextMenuTypeEnum.AppendRows))
            .Add(MenuItem("&Insert Rows", Nothing, ContextMenuEventArgs.ContextMenuTypeEnum.InsertRows))
            .Add(MenuItem("Delete Ro&ws", Nothing, ContextMenuEventArgs.ContextMenuTypeEnum.DeleteRows))
            .Add(New ToolStripSeparator)
            .Add(MenuItem("P&rint...", My.Resources.PrintHS, ContextMenuEventArgs.ContextMenuTypeEnum.Print))
            .Add(MenuItem("Send to &Excel", My.Resources.Excel, ContextMenuEventArgs.ContextMenuTypeEnum.Excel))
            .Add(MenuItem("&Graph", My.Resources.Graph.ToBitmap, ContextMenuEventArgs.ContextMenuTypeEnum.Graph))
        End With
        Me.ContextMenuStrip = mnuContext
    End Sub

    Private Function MenuItem(ByVal Text As String, ByVal Image As Image, ByVal Type As ContextMenuEventArgs.ContextMenuTypeEnum) As ToolStripMenuItem
        MenuItem = New ToolStripMenuItem(Text, Image, AddressOf mnuContext_Click)
        MenuItem.Tag = Type
    End Function

#Region "Filling and reading"

    ''' <summary>
    ''' Returns the value of cell (Row, Col) and moves Col to the next column; NextRow also moves
    ''' Row to the next row. With List the index of the cell's text in List is returned. A blank
    ''' cell gives NaN, the model's mark for a missing value.
    ''' </summary>
    Public Function GetCell(ByRef Row As Integer, ByRef Col As Integer, Optional ByVal List() As String = Nothing, Optional ByVal NextRow As Boolean = False) As Object
        GetCell = Item(Row, Col)
        If List IsNot Nothing Then
            GetCell = Array.IndexOf(List, CStr(GetCell))
        ElseIf GetCell Is Nothing OrElse Trim(GetCell.ToString) = "" Then
            GetCell = Double.NaN
        End If
        Col += 1
        If NextRow Then Row += 1
    End Function

    ''' <summary>
    ''' Writes Values into row Row from column 0 on, adding columns and rows as needed, and moves
    ''' Row to the next row. In the header rows "|" starts a new line.
    ''' </summary>
    Public Sub SetRow(ByRef Row As Integer, ByVal ParamArray Values() As Object)
        If Cols.Count < Values.Length Then Cols.Count = Values.Length
        If Rows.Count <= Row Then Rows.Count = Row + 1
        For i As Integer = 0 To Values.Length - 1
            If Row < Rows.Fixed AndAlso TypeOf Values(i) Is String Then
                Item(Row, i) = CStr(Values(i)).Replace("|", vbCrLf)
            Else
                Item(Row, i) = Values(i)
            End If
        Next
        Row += 1
    End Sub

    ''' <summary>
    ''' Empties the grid down to a header row with one column per "~"-separated heading.
    ''' </summary>
    Public Sub SetHeadings(ByVal Headings As String)
        Dim Cells() As String = Headings.Split("~"c)
        Rows.Count = 0
        Rows.Fixed = 1
        Cols.Count = Cells.Length
        Dim Row As Integer = 0
        SetRow(Row, Cells)
    End Sub

    ''' <summary>
    ''' Appends a row whose cells are separated by "~".
    ''' </summary>
    Public Sub AddRow(ByVal RowText As String)
        Dim Cells() As String = RowText.Split("~"c)
        Dim Row As Integer = Rows.Count
        For i As Integer = 0 To Cells.Length - 1
            Cells(i) = Cells(i).Replace("|", vbCrLf)
        Next
        SetRow(Row, Cells)
    End Sub

    ''' <summary>
    ''' Appends a note line below the table.
    ''' </summary>
    Public Sub AddNote(ByVal Note As String)
        Dim Row As Integer = Rows.Count
        SetRow(Row, Note)
    End Sub

    Public Sub SetReadOnlyColumn(ByVal Col As Integer)
        ReadOnlyCols.Add(Cols(Col))
    End Sub

    ''' <summary>
    ''' Adds a row of the two-column property list: a heading is an outline node at Level;
    ''' ClearGrid empties the list first.
    ''' </summary>
    Public Sub AddPropRow(ByVal Caption As String, ByVal Value As String, ByVal IsHeading As Boolean, ByVal Level As Integer, ByVal ClearGrid As Boolean, ByVal IsReadOnly As Boolean)
        If ClearGrid Then
            FinishEditing(True)
            Rows.Count = Rows.Fixed
            Cols.Count = 2
            ReadOnlyRows.Clear()
            PropRowsRead.Clear()
            PropRowsFilled.Clear()
        End If
        Dim r As Row = Rows.Add()
        Item(r.Index, 0) = Caption
        If IsHeading Then
            r.IsNode = True
            r.Node.Level = Level
            ReadOnlyRows.Add(r)
        Else
            Item(r.Index, 1) = Value
            PropRowsFilled(r) = Value
            If IsReadOnly Then ReadOnlyRows.Add(r)
        End If
    End Sub

    ''' <summary>
    ''' Reads back the value of the property row captioned Caption (below the heading Heading when
    ''' one is given): the index in List, the text when IsText, else True/False for Yes/No or the
    ''' number. A caption that appears again is read from its next row after the one read last
    ''' (after its last row, from its first again). Value is left alone when there is no such row,
    ''' and when that next row still shows the text it was filled with.
    ''' </summary>
    Public Sub GetPropRow(ByVal Caption As String, ByRef Value As Object, ByVal List() As String, ByVal IsText As Boolean, ByVal Heading As String)
        Dim r As Integer = Rows.Fixed
        If Heading <> "" Then r = FindRow(Heading, r, 0, False, True, False) + 1
        If r <= 0 Then Exit Sub
        Dim Last As Integer
        If PropRowsRead.TryGetValue(Caption, Last) Then r = Last + 1
        r = FindRow(Caption, r, 0, False, True, Last > 0)
        If r < 0 Then Exit Sub
        PropRowsRead(Caption) = r
        Dim Text As String = If(Item(r, 1) Is Nothing, "", Item(r, 1).ToString)
        Dim Filled As String = Nothing
        If Last > 0 AndAlso PropRowsFilled.TryGetValue(Rows(r), Filled) AndAlso Text = Filled Then Exit Sub
        If List IsNot Nothing Then
            Value = Array.IndexOf(List, Text)
        ElseIf IsText Then
            Value = Text
        ElseIf Text = "Yes" OrElse Text = "No" Then
            Value = (Text = "Yes")
        ElseIf Trim(Text) = "" Then
            Value = Double.NaN
        Else
            Value = CDbl(Text)
        End If
    End Sub

    ' Read-only columns and rows, and the headings, refuse edits.
    Protected Overrides Sub OnBeforeEdit(ByVal e As RowColEventArgs)
        If Not CanEdit(e.Row, e.Col) Then
            e.Cancel = True
        Else
            MyBase.OnBeforeEdit(e)
        End If
    End Sub

    Private Function CellText(ByVal Row As Integer, ByVal Col As Integer) As String
        Return If(Item(Row, Col) Is Nothing, "", Item(Row, Col).ToString)
    End Function

    Private Function CanEdit(ByVal Row As Integer, ByVal Col As Integer) As Boolean
        Return AllowEditing AndAlso Row >= Rows.Fixed AndAlso Col >= Cols.Fixed AndAlso Not ReadOnlyCols.Contains(Cols(Col)) AndAlso Not ReadOnlyRows.Contains(Rows(Row))
    End Function

#End Region

#Region "Context menu"

    Private Sub mnuContext_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim Type As ContextMenuEventArgs.ContextMenuTypeEnum = DirectCast(sender, ToolStripItem).Tag
        Dim args As New ContextMenuEventArgs(Type)
        RaiseEvent BeforeContextMenu(Me, args)
        If args.Cancel Then Exit Sub
        Try
            FinishEditing(False)
            DoCommand(Type)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ' A command's value goes into a cell as a typed one does, through BeforeEdit and ValidateEdit:
    ' a cell that cannot be edited or a refused value keeps the cell as it was. The selection stays.
    Private Sub SetCell(ByVal Row As Integer, ByVal Col As Integer, ByVal Value As Object)
        Dim Sel As CellRange = Selection
        If StartEditing(Row, Col) Then
            Editor.Text = CStr(Value)
            If Not FinishEditing(False) Then FinishEditing(True)
        End If
        [Select](Sel.r1, Sel.c1, Sel.r2, Sel.c2)
    End Sub

    ' Runs a context-menu command on the selected cells; only editable cells are changed.
    Private Sub DoCommand(ByVal Type As ContextMenuEventArgs.ContextMenuTypeEnum)
        Dim Sel As CellRange = Selection
        If Sel.r1 < 0 OrElse Sel.c1 < 0 Then Exit Sub
        Dim r, c As Integer
        Dim Number As Double
        Select Case Type
            Case ContextMenuEventArgs.ContextMenuTypeEnum.Fill
                ' The first row's values are copied down the selection.
                For c = Sel.c1 To Sel.c2
                    For r = Sel.r1 + 1 To Sel.r2
                        SetCell(r, c, Item(Sel.r1, c))
                    Next
                Next

            Case ContextMenuEventArgs.ContextMenuTypeEnum.Cut, ContextMenuEventArgs.ContextMenuTypeEnum.Copy
                ' Rows on lines, cells separated by tabs.
                Dim Text As New System.Text.StringBuilder
                For r = Sel.r1 To Sel.r2
                    For c = Sel.c1 To Sel.c2
                        Text.Append(CellText(r, c))
                        If c < Sel.c2 Then Text.Append(vbTab)
                    Next
                    Text.Append(vbCrLf)
                Next
                Clipboard.SetText(Text.ToString)
                If Type = ContextMenuEventArgs.ContextMenuTypeEnum.Cut Then DoCommand(ContextMenuEventArgs.ContextMenuTypeEnum.Delete)

            Case ContextMenuEventArgs.ContextMenuTypeEnum.Paste
                ' The clipboard's block goes in from the cursor cell, as far as the grid reaches.
                If Not Clipboard.ContainsText Then Exit Sub
                Dim Lines() As String = Clipboard.GetText.Replace(vbCrLf, vbLf).TrimEnd(vbLf).Split(vbLf)
                For i As Integer = 0 To Lines.Length - 1
                    r = Sel.r1 + i
                    If r >= Rows.Count Then Exit For
                    Dim Cells() As String = Lines(i).Split(vbTab)
                    For j As Integer = 0 To Cells.Length - 1
                        c = Sel.c1 + j
                        If c < Cols.Count Then SetCell(r, c, Cells(j))
                    Next
                Next

            Case ContextMenuEventArgs.ContextMenuTypeEnum.Delete
                For r = Sel.r1 To Sel.r2
                    For c = Sel.c1 To Sel.c2
                        SetCell(r, c, "")
                    Next
                Next

            Case ContextMenuEventArgs.ContextMenuTypeEnum.SelectAll
                [Select](Rows.Fixed, Cols.Fixed, Rows.Count - 1, Cols.Count - 1)

            Case ContextMenuEventArgs.ContextMenuTypeEnum.Find
                ' Searches the cells after the cursor, row by row, and wraps round.
                Dim Find As String = InputBox("Find what:", "Find")
                If Find = "" Then Exit Sub
                Dim n As Integer = Rows.Count * Cols.Count
                For i As Integer = 1 To n
                    Dim k As Integer = (Sel.r1 * Cols.Count + Sel.c1 + i) Mod n
                    r = k \ Cols.Count
                    c = k Mod Cols.Count
                    If r >= Rows.Fixed AndAlso c >= Cols.Fixed AndAlso CellText(r, c).IndexOf(Find, StringComparison.OrdinalIgnoreCase) >= 0 Then
                        [Select](r, c, r, c)
                        Exit Sub
                    End If
                Next
                MsgBox("'" & Find & "' was not found.", MsgBoxStyle.Information)

            Case ContextMenuEventArgs.ContextMenuTypeEnum.Replace
                Dim Find As String = InputBox("Find what:", "Replace")
                If Find = "" Then Exit Sub
                Dim ReplaceWith As String = InputBox("Replace '" & Find & "' with:", "Replace")
                For r = Sel.r1 To Sel.r2
                    For c = Sel.c1 To Sel.c2
                        If CellText(r, c).Contains(Find) Then SetCell(r, c, CellText(r, c).Replace(Find, ReplaceWith))
                    Next
                Next

            Case ContextMenuEventArgs.ContextMenuTypeEnum.Add, ContextMenuEventArgs.ContextMenuTypeEnum.Multiply
                ' Numeric cells are changed; text cells are left alone.
                Dim Answer As String = InputBox(If(Type = ContextMenuEventArgs.ContextMenuTypeEnum.Add, "Add to the selected cells:", "Multiply the selected cells by:"), Type.ToString)
                If Not IsNumeric(Answer) Then Exit Sub
                Number = CDbl(Answer)
                For r = Sel.r1 To Sel.r2
                    For c = Sel.c1 To Sel.c2
                        If IsNumeric(Item(r, c)) Then
                            SetCell(r, c, If(Type = ContextMenuEventArgs.ContextMenuTypeEnum.Add, CDbl(Item(r, c)) + Number, CDbl(Item(r, c)) * Number))
                        End If
                    Next
                Next

            Case ContextMenuEventArgs.ContextMenuTypeEnum.Series
                ' Each column runs in equal steps from its first to its last selected value.
                If Sel.r2 - Sel.r1 < 2 Then Exit Sub
                For c = Sel.c1 To Sel.c2
                    If IsNumeric(Item(Sel.r1, c)) AndAlso IsNumeric(Item(Sel.r2, c)) Then
                        Number = (CDbl(Item(Sel.r2, c)) - CDbl(Item(Sel.r1, c))) / (Sel.r2 - Sel.r1)
                        For r = Sel.r1 + 1 To Sel.r2 - 1
                            SetCell(r, c, CDbl(Item(Sel.r1, c)) + Number * (r - Sel.r1))
                        Next
                    End If
                Next

            Case ContextMenuEventArgs.ContextMenuTypeEnum.AppendRows
                ' A table that cannot be edited keeps its rows.
                If AllowEditing Then Rows.Add()

            Case ContextMenuEventArgs.ContextMenuTypeEnum.InsertRows
                ' As many rows as are selected go in above the selection.
                For r = Sel.r1 To Sel.r2
                    If AllowEditing Then Rows.Insert(Sel.r1)
                Next

            Case ContextMenuEventArgs.ContextMenuTypeEnum.DeleteRows
                For r = Sel.r2 To Math.Max(Sel.r1, Rows.Fixed) Step -1
                    If AllowEditing Then Rows.Remove(r)
                Next

            Case ContextMenuEventArgs.ContextMenuTypeEnum.Print, ContextMenuEventArgs.ContextMenuTypeEnum.Excel
                Dim f As New frmPrint
                f.Initialize(True)
                f.AddGridContents("", Me, 0, False)
                f.Print(If(Type = ContextMenuEventArgs.ContextMenuTypeEnum.Print, enumOutput.outputPrint, enumOutput.outputExcel))

            Case ContextMenuEventArgs.ContextMenuTypeEnum.Graph
                ' The form's BeforeContextMenu handler draws the grid.
        End Select
    End Sub

#End Region

End Class
