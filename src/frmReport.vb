' Declares the state of a report form: a set of projects with one current project, graph options,
' the File, Report and Help menu and toolbar controls, and a FlexChart with three annotation
' layers. Option Strict Off in this file allows late binding and implicit narrowing conversions.
Option Strict Off
Option Explicit On
Option Infer On

Imports System.ComponentModel
Imports EPPlus = OfficeOpenXml
Imports C1.Win.FlexGrid
Imports C1.Win.Chart
Imports C1.Win.Chart.Annotation


Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

    Private NumProjects As Integer
    ''' <summary>
    ''' Declared without bounds, so it stays Nothing until some code sizes it.
    ''' </summary>
    Private Project() As clsProject
    Private ThisProject As clsProject
    ''' <summary>
    ''' Public, unlike the other project fields, so code outside the form can read or set it.
    ''' </summary>
    Public ThisProjectNum As Integer
    Private GraphOptions As GraphOptionsStruct

    ''' <summary>
    ''' WithEvents lets methods of this class handle these controls' events through Handles clauses.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents msFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msFileSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents msFileSendToTextFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msFileSendToExcel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msFilePageSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msFilePrintPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msFilePrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents msReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msHelp As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' None of these chart fields is created here, so each is Nothing until assigned.
    ''' </summary>
    Private ThisChart As C1.Win.Chart.FlexChart
    Private lyrData As C1.Win.Chart.Annotation.AnnotationLayer
    Private lyrCalibration As C1.Win.Chart.Annotation.AnnotationLayer
    Private lyrPartition As C1.Win.Chart.Annotation.AnnotationLayer

End Class
