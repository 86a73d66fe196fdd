Option Explicit On
Imports System.Drawing.Printing

''' <summary>
''' The print document every report goes through. Text blocks, tables and charts are gathered in
''' order, one fgPrint row per printed line (a chart keeps its picture and puts its data in the
''' rows), and Print sends them to the screen, the printer, a text file or an Excel workbook.
''' </summary>
Public Class frmPrint

    Private Enum enumBlock
        blkText
        blkTable
        blkImage
    End Enum

    ''' <summary>
    ''' One piece of the document: its rows in fgPrint run from FirstRow to LastRow; a title row
    ''' (when there is a title) comes first, and a table's heading rows follow it.
    ''' </summary>
    Private Class clsBlock
        Public Kind As enumBlock
        Public Title As String
        Public FirstRow As Integer
        Public LastRow As Integer
        Public HeadingRows As Integer
        Public KeepTogether As Boolean
        Public IsHeading As Boolean
        Public Picture As Bitmap
        ' Column widths, font scale and bands of columns, measured when the block is first
        ' printed.
        Public Widths() As Single
        Public Scale As Single
        Public Bands As List(Of Integer())
        ' Text lines straight under a table (its symbol row, theta row and notes) line up with
        ' the table's columns.
        Public Table As clsBlock
    End Class

    Private Blocks As New List(Of clsBlock)
    ' Block number of each fgPrint row.
    Private RowBlock As New List(Of Integer)
    ' Cells shown underlined ("row,col").
    Private Underlined As New HashSet(Of String)
    Private FitWidth As Boolean = True

    ' Where printing has got to: the row, the page, and the band of columns of the table
    ' being printed.
    Private NextRow As Integer
    Private PageNum As Integer
    Private BandTable As clsBlock
    Private Band As Integer

    ' The smallest type a wide table is fitted with, as a part of the normal size.
    Private Const MinScale As Single = 0.7

    Private Shared ReadOnly TextFont As New Font("Arial", 9)
    Private Shared ReadOnly BoldFont As New Font("Arial", 9, FontStyle.Bold)
    Private Shared ReadOnly TitleFont As New Font("Arial", 11, FontStyle.Bold)

    '**********************************************************************
    '*  Initialize	()
    '*		Empties the document. With FitToPageWidth a table wider than the page is printed
    '*		in smaller type so that it fits (down to MinScale; a wider one goes in bands of
    '*		columns).
    '**********************************************************************
    Public Sub Initialize(ByVal FitToPageWidth As Boolean)
        FitWidth = FitToPageWidth
        Blocks.Clear()
        RowBlock.Clear()
        Underlined.Clear()
        With fgPrint
            .Rows.Count = 0
            .Cols.Count = 1
        End With
    End Sub

    '**********************************************************************
    '*  AddGridContents	()
    '*		Adds a block of text: "|" separates lines and "~" separates cells. NumLines lines are
    '*		taken; NumCols is the number of cells the lines span (one cell is a heading, printed
    '*		centred); the cells start at column FirstCol.
    '**********************************************************************
    Public Sub AddGridContents(ByVal Title As String, ByVal Text As String, ByVal NumLines As Integer, ByVal NumCols As Integer, ByVal FirstCol As Integer)
        Try
            Dim Block As clsBlock = NewBlock(enumBlock.blkText, Title)
            Block.IsHeading = (NumCols = 1 And Title = "")
            Dim Lines() As String = Text.Split("|")
            For i As Integer = 0 To NumLines - 1
                Dim Cells() As String = If(i < Lines.Length, Lines(i), "").Split("~")
                Dim r As Integer = AddRow(Blocks.Count - 1)
                For c As Integer = 0 To Cells.Length - 1
                    SetCell(r, FirstCol + c, Cells(c))
                Next
            Next
            Block.LastRow = fgPrint.Rows.Count - 1
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    '**********************************************************************
    '*  AddGridContents	()
    '*		Adds a table under a title: the grid's heading row(s) and rows, its visible columns
    '*		from FirstCol on. With KeepTogether the table starts a new page when it would not
    '*		fit on the rest of the page but fits on one.
    '**********************************************************************
    Public Sub AddGridContents(ByVal Title As String, ByVal Grid As C1.Win.FlexGrid.C1FlexGrid, ByVal FirstCol As Integer, ByVal KeepTogether As Boolean)
        Try
            Dim Block As clsBlock = NewBlock(enumBlock.blkTable, Title)
            Block.KeepTogether = KeepTogether
            Block.HeadingRows = Math.Max(Grid.Rows.Fixed, 1)
            For gr As Integer = 0 To Grid.Rows.Count - 1
                Dim r As Integer = AddRow(Blocks.Count - 1)
                Dim c As Integer = 0
                For gc As Integer = FirstCol To Grid.Cols.Count - 1
                    If Grid.Cols(gc).Visible Then
                        SetCell(r, c, Grid(gr, gc))
                        c += 1
                    End If
                Next
            Next
            Block.LastRow = fgPrint.Rows.Count - 1
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    '**********************************************************************
    '*  AddImage	()
    '*		Adds a chart as a page of its own: its picture is printed, and its data (an X and a
    '*		Y column per series) goes to the rows for text and Excel output.
    '**********************************************************************
    Public Sub AddImage(ByVal Chart As C1.Win.Chart.FlexChart, ByVal Title As String)
        Try
            Dim Block As clsBlock = NewBlock(enumBlock.blkImage, Title)
            Block.Picture = ChartPicture(Chart)
            For Each Values() As Object In clsExcel.ChartData(Chart)
                Dim r As Integer = AddRow(Blocks.Count - 1)
                For c As Integer = 0 To Values.Length - 1
                    SetCell(r, c, Values(c))
                Next
            Next
            Block.HeadingRows = 1
            Block.LastRow = fgPrint.Rows.Count - 1
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    '**********************************************************************
    '*  Print	()
    '*		Sends the document to its destination.
    '**********************************************************************
    Public Sub Print(ByVal Output As enumOutput)
        Try
            ' The document is named after its first title (the printed file's name comes from it).
            PrintDoc.DocumentName = "SolleMex Report"
            For Each Block As clsBlock In Blocks
                If Block.Title <> "" Then
                    PrintDoc.DocumentName = Block.Title
                    Exit For
                End If
            Next
            PrintDoc.PrinterSettings = PrintPageSettings().PrinterSettings
            PrintDoc.DefaultPageSettings = PrintPageSettings()

            Select Case Output
                Case enumOutput.outputNone
                    Me.Text = PrintDoc.DocumentName
                    Me.ShowDialog()
                Case enumOutput.outputPreview
                    ShowPreview(PrintDoc)
                Case enumOutput.outputPrint
                    PrintDoc.Print()
                Case enumOutput.outputPrinter
                    If dlgPrint.ShowDialog() = DialogResult.OK Then PrintDoc.Print()
                Case enumOutput.outputFile
                    WriteTextFile()
                Case enumOutput.outputExcel
                    WriteExcel()
            End Select
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Starts a block; a block after another one gets a blank row first, and its title a row.
    ''' </summary>
    Private Function NewBlock(ByVal Kind As enumBlock, ByVal Title As String) As clsBlock
        If fgPrint.Rows.Count > 0 And (Title <> "" Or Kind <> enumBlock.blkText) Then AddRow(Blocks.Count)
        Dim Block As New clsBlock With {.Kind = Kind, .Title = Title, .FirstRow = fgPrint.Rows.Count}
        If Kind = enumBlock.blkText And Title = "" And Blocks.Count > 0 Then
            With Blocks(Blocks.Count - 1)
                Block.Table = If(.Kind = enumBlock.blkTable, Blocks(Blocks.Count - 1), .Table)
            End With
        End If
        Blocks.Add(Block)
        If Title <> "" Then SetCell(AddRow(Blocks.Count - 1), 0, Title)
        Return Block
    End Function

    Private Function AddRow(ByVal Block As Integer) As Integer
        fgPrint.Rows.Count += 1
        RowBlock.Add(Block)
        Return fgPrint.Rows.Count - 1
    End Function

    ''' <summary>
    ''' A cell whose text starts with "_" is shown underlined, without the "_".
    ''' </summary>
    Private Sub SetCell(ByVal Row As Integer, ByVal Col As Integer, ByVal Value As Object)
        If Col >= fgPrint.Cols.Count Then fgPrint.Cols.Count = Col + 1
        If TypeOf Value Is String AndAlso CStr(Value).StartsWith("_") Then
            Value = CStr(Value).Substring(1)
            Underlined.Add(Row & "," & Col)
        End If
        fgPrint(Row, Col) = Value
    End Sub

    ''' <summary>
    ''' The lines of a heading: "|" or a line break separates them ("Reach|No.").
    ''' </summary>
    Private Function HeadingLines(ByVal Text As String) As String()
        Return Text.Split(New String() {vbCrLf, vbLf, "|"}, StringSplitOptions.None)
    End Function

    Private Function CellText(ByVal Row As Integer, ByVal Col As Integer) As String
        Dim Value As Object = fgPrint(Row, Col)
        Return IIf(Value Is Nothing, "", CStr(Value))
    End Function

#Region "Text file and Excel"

    '**********************************************************************
    '*  WriteTextFile	()
    '*		Writes the rows to a tab-delimited text file chosen in the save dialog; heading line
    '*		breaks become spaces.
    '**********************************************************************
    Private Sub WriteTextFile()
        With dlgSave
            .Title = "Send to Text File"
            .Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
            .DefaultExt = "txt"
            .FileName = PrintDoc.DocumentName & ".txt"
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With
        Using Writer As New IO.StreamWriter(dlgSave.FileName)
            For r As Integer = 0 To fgPrint.Rows.Count - 1
                Writer.WriteLine(String.Join(vbTab, RowCells(r)))
            Next
        End Using
    End Sub

    ''' <summary>
    ''' The cells of a row as text, without the empty cells at its end.
    ''' </summary>
    Private Function RowCells(ByVal Row As Integer) As String()
        Dim Cells As New List(Of String)
        For c As Integer = 0 To fgPrint.Cols.Count - 1
            Cells.Add(String.Join(" ", HeadingLines(CellText(Row, c))))
        Next
        Do While Cells.Count > 0 AndAlso Cells(Cells.Count - 1) = ""
            Cells.RemoveAt(Cells.Count - 1)
        Loop
        Return Cells.ToArray
    End Function

    '**********************************************************************
    '*  WriteExcel	()
    '*		Writes an Excel workbook: each table and each chart (as its data) on a worksheet of
    '*		its own, named after its title; text blocks go on the sheet before them, or the next
    '*		one when none has been started.
    '**********************************************************************
    Private Sub WriteExcel()
        Dim excel As New clsExcel
        Dim ws As OfficeOpenXml.ExcelWorksheet = Nothing
        Dim Pending As New List(Of Integer)
        Dim Row As Integer = 0
        For b As Integer = 0 To Blocks.Count - 1
            With Blocks(b)
                If .Kind = enumBlock.blkText And ws Is Nothing Then
                    For r As Integer = .FirstRow To .LastRow
                        Pending.Add(r)
                    Next
                    Continue For
                End If
                If .Kind <> enumBlock.blkText Then
                    ws = excel.AddSheet(.Title)
                    Row = 0
                    For Each r As Integer In Pending
                        Row += 1
                        WriteExcelRow(ws, Row, r)
                    Next
                    Pending.Clear()
                    If Row > 0 Then Row += 1
                End If
                For r As Integer = .FirstRow To .LastRow
                    Row += 1
                    WriteExcelRow(ws, Row, r)
                    ' Titles and table headings are bold.
                    If r < .FirstRow + IIf(.Title <> "", 1, 0) + .HeadingRows And Not (.Kind = enumBlock.blkText And .Title = "") And ws.Dimension IsNot Nothing Then
                        ws.Row(Row).Style.Font.Bold = True
                    End If
                Next
            End With
        Next
        If Pending.Count > 0 Then
            ws = excel.AddSheet(PrintDoc.DocumentName)
            Row = 0
            For Each r As Integer In Pending
                Row += 1
                WriteExcelRow(ws, Row, r)
            Next
        End If
        excel.Close()
    End Sub

    Private Sub WriteExcelRow(ByVal ws As OfficeOpenXml.ExcelWorksheet, ByVal Row As Integer, ByVal r As Integer)
        clsExcel.WriteRow(ws, Row, RowCells(r))
    End Sub

#End Region

#Region "Printing"

    Private Sub PrintDoc_BeginPrint(ByVal sender As Object, ByVal e As PrintEventArgs) Handles PrintDoc.BeginPrint
        NextRow = 0
        PageNum = 0
        BandTable = Nothing
        ' Widths are measured again for each job, as the page may have changed.
        For Each Block As clsBlock In Blocks
            Block.Widths = Nothing
        Next
    End Sub

    '**********************************************************************
    '*  PrintDoc_PrintPage	()
    '*		Prints the rows that fit on one page, from NextRow on. A table that runs on to the
    '*		next page gets its headings again there; a table too wide for the page is printed
    '*		once for each band of its columns; a chart starts a page of its own.
    '**********************************************************************
    Private Sub PrintDoc_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles PrintDoc.PrintPage
        Try
            Dim g As Graphics = e.Graphics
            Dim Bounds As Rectangle = e.MarginBounds
            Dim Bottom As Single = Bounds.Bottom
            Dim y As Single = Bounds.Top
            Dim PageEmpty As Boolean = True
            Dim Started As Integer = -1
            PageNum += 1

            Do While NextRow < fgPrint.Rows.Count Or NextBand()
                ' At the end of a banded table (and the lines under it) the next band starts.
                If NextBand() Then
                    Band += 1
                    NextRow = BandTable.FirstRow
                    Started = -1
                End If

                Dim Block As clsBlock = Blocks(RowBlock(NextRow))
                If Block.Widths Is Nothing Then Measure(g, Block, Bounds.Width)
                Dim LineHeight As Single = TextFont.GetHeight(g) * Block.Scale * 1.15
                Dim TitleRows As Integer = IIf(Block.Title <> "", 1, 0)
                Dim HeadingEnd As Integer = Block.FirstRow + TitleRows + Block.HeadingRows

                If NextRow < Block.FirstRow Then
                    ' The blank row between blocks; not at the top of a page.
                    If Not PageEmpty Then y += LineHeight
                    NextRow += 1
                    Continue Do
                End If

                If Block.Kind = enumBlock.blkImage Then
                    If Not PageEmpty Then Exit Do
                    If TitleRows = 1 Then
                        PrintText(g, Block.Title, TitleFont, Bounds.Left, y)
                        y += TitleFont.GetHeight(g) * 1.5
                    End If
                    Dim Scale As Double = Math.Min(Bounds.Width / Block.Picture.Width, (Bottom - y) / Block.Picture.Height)
                    g.DrawImage(Block.Picture, Bounds.Left, y, CSng(Block.Picture.Width * Scale), CSng(Block.Picture.Height * Scale))
                    NextRow = Block.LastRow + 1
                    PageEmpty = False
                    ' Whatever follows starts on the next page.
                    Exit Do
                End If

                If NextRow = Block.FirstRow And Started <> RowBlock(NextRow) Then
                    Started = RowBlock(NextRow)
                    If Block.Kind = enumBlock.blkTable And Block IsNot BandTable Then
                        BandTable = Block
                        Band = 0
                    End If
                    ' The start of a block: its title, headings and first row go on one page, and
                    ' a table kept together goes whole when it fits on one.
                    Dim Needed As Single = TitleRows * TitleFont.GetHeight(g) * 1.5
                    If Block.Kind = enumBlock.blkTable Then
                        Needed += HeadingHeight(g, Block)
                        If Block.KeepTogether And Block.LastRow - HeadingEnd + 1 > 0 Then
                            Dim Whole As Single = Needed + (Block.LastRow - HeadingEnd + 1) * LineHeight
                            Needed += IIf(Whole <= Bottom - Bounds.Top, Whole - Needed, LineHeight)
                        Else
                            Needed += LineHeight
                        End If
                    Else
                        Needed += Math.Min(Block.LastRow - Block.FirstRow + 1 - TitleRows, 2) * LineHeight
                    End If
                    If Not PageEmpty And y + Needed > Bottom Then Exit Do
                    If TitleRows = 1 Then
                        If Not PageEmpty Then y += LineHeight * 0.5
                        PrintText(g, Block.Title & IIf(Block Is BandTable And Band > 0, " (continued)", ""), TitleFont, Bounds.Left, y)
                        y += TitleFont.GetHeight(g) * 1.5
                        NextRow += 1
                    End If
                    If Block.Kind = enumBlock.blkTable Then
                        y = PrintHeading(g, Block, Bounds.Left, y)
                        NextRow = Math.Min(HeadingEnd, Block.LastRow + 1)
                    End If
                    PageEmpty = False
                    Continue Do
                End If

                If Block.Table IsNot Nothing AndAlso Block.Table Is BandTable AndAlso Band < BandTable.Bands.Count - 1 AndAlso RowCells(NextRow).Length <= 2 Then
                    ' A note under a banded table is printed with its last band only.
                    NextRow += 1
                    Continue Do
                End If
                If y + LineHeight > Bottom And Not PageEmpty Then Exit Do
                If PageEmpty And Block.Kind = enumBlock.blkTable Then
                    ' A table running on from the page before.
                    y = PrintHeading(g, Block, Bounds.Left, y)
                End If
                PrintRow(g, Block, NextRow, Bounds, y)
                y += LineHeight
                NextRow += 1
                PageEmpty = False
            Loop

            ' Footer: the page number.
            Dim Footer As String = "Page " & PageNum
            PrintText(g, Footer, TextFont, Bounds.Left + (Bounds.Width - PrintTextWidth(g, Footer, TextFont)) / 2, Bounds.Bottom + TextFont.GetHeight(g))
            e.HasMorePages = (NextRow < fgPrint.Rows.Count Or NextBand())
        Catch ex As Exception
            e.HasMorePages = False
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' A banded table has been printed to its end, and has a band still to print.
    ''' </summary>
    Private Function NextBand() As Boolean
        Return BandTable IsNot Nothing AndAlso Band < BandTable.Bands.Count - 1 AndAlso NextRow = ExtentEnd(BandTable) + 1
    End Function

    ''' <summary>
    ''' The last row of a table and of the text lines straight under it.
    ''' </summary>
    Private Function ExtentEnd(ByVal Table As clsBlock) As Integer
        Dim Last As Integer = Table.LastRow
        For b As Integer = Blocks.IndexOf(Table) + 1 To Blocks.Count - 1
            If Blocks(b).Table IsNot Table Then Exit For
            Last = Blocks(b).LastRow
        Next
        Return Last
    End Function

    ''' <summary>
    ''' Measures a block's columns (without the cells that run on). A table wider
    ''' than the page is printed in smaller type (with FitToPageWidth, down to MinScale), and
    ''' when even that is too wide, in bands of columns, each band led by the first two columns.
    ''' </summary>
    Private Sub Measure(ByVal g As Graphics, ByVal Block As clsBlock, ByVal PageWidth As Single)
        If Block.Table IsNot Nothing Then
            If Block.Table.Widths Is Nothing Then Measure(g, Block.Table, PageWidth)
            Block.Widths = Block.Table.Widths
            Block.Scale = Block.Table.Scale
            Block.Bands = Block.Table.Bands
            Exit Sub
        End If
        Dim Widths(fgPrint.Cols.Count - 1) As Single
        Dim First As Integer = Block.FirstRow + IIf(Block.Title <> "", 1, 0)
        For r As Integer = First To Block.LastRow
            Dim Cells() As String = RowCells(r)
            Dim IsHeading As Boolean = r < First + Block.HeadingRows And Block.Kind = enumBlock.blkTable
            For c As Integer = 0 To Cells.Length - 1
                If RunsOn(Block, r, c, Cells.Length) Then Continue For
                For Each Part As String In HeadingLines(CellText(r, c))
                    Widths(c) = Math.Max(Widths(c), PrintTextWidth(g, Part, IIf(IsHeading, BoldFont, TextFont)) + 8)
                Next
            Next
        Next
        Block.Scale = 1
        If FitWidth And Block.Kind = enumBlock.blkTable And Widths.Sum > PageWidth Then Block.Scale = Math.Max(PageWidth / Widths.Sum, MinScale)
        For c As Integer = 0 To Widths.Length - 1
            Widths(c) *= Block.Scale
        Next
        Block.Widths = Widths

        Block.Bands = New List(Of Integer())
        Dim Columns As New List(Of Integer)
        Dim Width As Single = 0
        For c As Integer = 0 To Widths.Length - 1
            If Width + Widths(c) > PageWidth And Columns.Count > 2 Then
                Block.Bands.Add(Columns.ToArray)
                Columns = New List(Of Integer)({0, 1})
                Width = Widths(0) + Widths(1)
            End If
            Columns.Add(c)
            Width += Widths(c)
        Next
        Block.Bands.Add(Columns.ToArray)
    End Sub

    ''' <summary>
    ''' The last cell of a text line, a table row of one cell (a note) and an underlined cell (a
    ''' branch heading) run on past their column, so they are not measured for its width.
    ''' </summary>
    Private Function RunsOn(ByVal Block As clsBlock, ByVal Row As Integer, ByVal Col As Integer, ByVal NumCells As Integer) As Boolean
        Dim DataRow As Integer = Block.FirstRow + IIf(Block.Title <> "", 1, 0) + Block.HeadingRows
        Return (Block.Kind = enumBlock.blkText And Col = NumCells - 1) Or (Block.Kind = enumBlock.blkTable And NumCells = 1 And Row >= DataRow) Or Underlined.Contains(Row & "," & Col)
    End Function

    Private Function ScaledFont(ByVal Font As Font, ByVal Block As clsBlock) As Font
        Return If(Block.Scale = 1, Font, New Font(Font.FontFamily, Font.Size * Block.Scale, Font.Style))
    End Function

    ''' <summary>
    ''' The columns printed for a block's row: the current band's for a table and the lines
    ''' under it, all of them for other text.
    ''' </summary>
    Private Function BandColumns(ByVal Block As clsBlock, ByVal NumCells As Integer) As Integer()
        Dim Table As clsBlock = If(Block.Kind = enumBlock.blkTable, Block, Block.Table)
        If Table IsNot Nothing AndAlso Table Is BandTable Then Return Table.Bands(Band)
        Return Enumerable.Range(0, NumCells).ToArray
    End Function

    Private Function HeadingHeight(ByVal g As Graphics, ByVal Block As clsBlock) As Single
        Dim Lines As Integer = 1
        Dim First As Integer = Block.FirstRow + IIf(Block.Title <> "", 1, 0)
        For r As Integer = First To Math.Min(First + Block.HeadingRows - 1, Block.LastRow)
            For c As Integer = 0 To fgPrint.Cols.Count - 1
                Lines = Math.Max(Lines, HeadingLines(CellText(r, c)).Length)
            Next
        Next
        Return Lines * BoldFont.GetHeight(g) * Block.Scale * 1.15 + 4
    End Function

    ''' <summary>
    ''' Prints a table's heading rows (a heading may have several lines), centred over their
    ''' columns and underlined by a rule; returns the y under them.
    ''' </summary>
    Private Function PrintHeading(ByVal g As Graphics, ByVal Block As clsBlock, ByVal Left As Single, ByVal y As Single) As Single
        Dim Font As Font = ScaledFont(BoldFont, Block)
        Dim First As Integer = Block.FirstRow + IIf(Block.Title <> "", 1, 0)
        Dim Height As Single = HeadingHeight(g, Block)
        Dim x As Single = Left
        For r As Integer = First To Math.Min(First + Block.HeadingRows - 1, Block.LastRow)
            x = Left
            For Each c As Integer In BandColumns(Block, Block.Widths.Length)
                Dim LineY As Single = y
                For Each Line As String In HeadingLines(CellText(r, c))
                    PrintText(g, Line, Font, x + (Block.Widths(c) - PrintTextWidth(g, Line, Font)) / 2, LineY)
                    LineY += Font.GetHeight(g)
                Next
                x += Block.Widths(c)
            Next
            y += Height
        Next
        g.DrawLine(Pens.Black, Left, y - 2, x, y - 2)
        Return y
    End Function

    ''' <summary>
    ''' Prints one row: numbers right-aligned in their columns, other text from the left; the
    ''' last cell of a text line runs on; a heading line is centred on the page.
    ''' </summary>
    Private Sub PrintRow(ByVal g As Graphics, ByVal Block As clsBlock, ByVal Row As Integer, ByVal Bounds As Rectangle, ByVal y As Single)
        Dim Font As Font = ScaledFont(IIf(Block.IsHeading, BoldFont, TextFont), Block)
        Dim Cells() As String = RowCells(Row)
        If Block.IsHeading Then
            Dim Text As String = String.Join(" ", Cells)
            PrintText(g, Text, Font, Bounds.Left + (Bounds.Width - PrintTextWidth(g, Text, Font)) / 2, y)
            Exit Sub
        End If
        Dim x As Single = Bounds.Left
        For Each c As Integer In BandColumns(Block, Cells.Length)
            If c >= Cells.Length Then Exit For
            ' Text is placed by a point, not a layout rectangle, which Mono's printing leaves out.
            Dim Width As Single = PrintTextWidth(g, Cells(c), Font)
            Dim TextX As Single = x + 3
            If IsNumeric(Cells(c)) And Not RunsOn(Block, Row, c, Cells.Length) Then TextX = x + Block.Widths(c) - 3 - Width
            PrintText(g, Cells(c), Font, TextX, y)
            If Underlined.Contains(Row & "," & c) Then
                ' The line is drawn here: Mono's text drawing leaves it out at some font sizes.
                Dim Underline As Single = y + Font.GetHeight(g) * 0.95
                g.DrawLine(Pens.Black, TextX, Underline, TextX + Width, Underline)
            End If
            If c < Block.Widths.Length Then x += Block.Widths(c)
        Next
    End Sub

#End Region

End Class
