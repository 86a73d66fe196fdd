Option Explicit On
Imports System.Drawing.Printing

Partial Module modCommon

    '**********************************************************************
    '*  PageSetup	()
    '*		Shows the page setup dialog for the page settings all printing shares.
    '**********************************************************************
    Public Sub PageSetup()
    End Sub

    '**********************************************************************
    '*  PrintChart	()
    '*		Prints a chart on one page, with the printer dialog first when asked.
    '**********************************************************************
    Public Sub PrintChart(ByVal Chart As C1.Win.Chart.FlexChart, ByVal ShowPrintDialog As Boolean)
    End Sub

    '**********************************************************************
    '*  PrintNetwork	()
    '*		Prints (or previews) the network diagram of the main form.
    '**********************************************************************
    Public Sub PrintNetwork(ByVal Frm As Form, ByVal Preview As Boolean)
    End Sub

    '**********************************************************************
    '*  SetupChartContextMenu	()
    '*		Joins the Copy, Print and Send to Excel items of a chart's right-click menu.
    '**********************************************************************
    Public Sub SetupChartContextMenu(ByVal Chart As C1.Win.Chart.FlexChart, ByVal ShowGraphOptions As Boolean, ByVal ShowReturn As Boolean)
    End Sub

End Module
