Option Explicit On

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' File menu Print Preview, Print, Send to Text File and Send to Excel: the input data of the
    ''' model version shown.
    ''' </summary>
    Private Sub Output(ByVal Dest As enumOutput)
    End Sub

    ''' <summary>
    ''' Reports menu: each input report goes to print preview.
    ''' </summary>
    Private Sub msReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msReportsGeneral.Click, msReportsBranch.Click, msReportsReach.Click, msReportsGeometry.Click, msReportsFlow.Click, msReportsWQ.Click, msReportsIntakes.Click, msReportsDecay.Click, msReportsReaer.Click, msReportsAll.Click
    End Sub

    Private Sub msReportsMultiple_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msReportsMultiple.Click, tsBtnMult.Click
    End Sub

    Private Sub msReportsOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msReportsOptions.Click
    End Sub

End Class
