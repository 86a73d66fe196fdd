Option Explicit On

''' <summary>
''' The print document every report goes through: text blocks, grids and chart pictures are
''' gathered in fgPrint (and a list of pictures) and then sent to the screen, the printer, a text
''' file or an Excel workbook by Print.
''' </summary>
Public Class frmPrint

    '**********************************************************************
    '*  Initialize	()
    '*		Empties the document.
    '**********************************************************************
    Public Sub Initialize(ByVal FitToPageWidth As Boolean)
    End Sub

    '**********************************************************************
    '*  AddGridContents	()
    '*		Adds a block of text: "|" separates lines and "~" separates cells.
    '**********************************************************************
    Public Sub AddGridContents(ByVal Title As String, ByVal Text As String, ByVal NumLines As Integer, ByVal NumCols As Integer, ByVal FirstCol As Integer)
    End Sub

    '**********************************************************************
    '*  AddGridContents	()
    '*		Adds a table: the grid's rows, from its column FirstCol on, under a title.
    '**********************************************************************
    Public Sub AddGridContents(ByVal Title As String, ByVal Grid As C1.Win.FlexGrid.C1FlexGrid, ByVal FirstCol As Integer, ByVal KeepTogether As Boolean)
    End Sub

    '**********************************************************************
    '*  AddImage	()
    '*		Adds a chart as a page of its own (its picture, and its data for Excel).
    '**********************************************************************
    Public Sub AddImage(ByVal Chart As C1.Win.Chart.FlexChart, ByVal Title As String)
    End Sub

    '**********************************************************************
    '*  Print	()
    '*		Sends the document to its destination.
    '**********************************************************************
    Public Sub Print(ByVal Output As enumOutput)
    End Sub

End Class
