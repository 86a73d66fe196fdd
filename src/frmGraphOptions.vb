''' <summary>
''' Graph options dialog where each axis check box locks its range text boxes, one button restores
''' default display checks, scaling and footnote, and another unchecks every display item.
''' </summary>
Public Class frmGraphOptions

  Private Sub chkX_CheckedChanged(sender As Object, e As EventArgs) Handles chkX.CheckedChanged
    txtMinX.Enabled = Not (chkX.Checked)
    txtMaxX.Enabled = Not (chkX.Checked)
  End Sub

  Private Sub chkY_CheckedChanged(sender As Object, e As EventArgs) Handles chkY.CheckedChanged
    txtMinY.Enabled = Not (chkY.Checked)
    txtMaxY.Enabled = Not (chkY.Checked)
  End Sub

  Private Sub btnDefaults_Click(sender As Object, e As EventArgs) Handles btnDefaults.Click
    For i As Integer = 0 To lstDisplay.Items.Count - 1
      ' Choose is 1-based, so item i takes value i+1: items 0, 3, 15, 16 and 17 are checked; any
      ' item past the nineteenth gets Nothing, read as unchecked.
      lstDisplay.SetItemCheckState(i, IIf(Choose(i + 1, True, False, False, True, False, False, False, False, False, False, False, False, False, False, False, True, True, True, False), CheckState.Checked, CheckState.Unchecked))
    Next
    ' set defaults for scaling:
    chkX.Checked = True
    txtMinX.Text = 0
    txtMaxX.Text = 0
    chkY.Checked = True
    txtMinY.Text = 0
    txtMaxY.Text = 0
    ' default footnote to graph:
    txtFootnote.Text = ""
  End Sub

  Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
    With lstDisplay
      For ix As Integer = 0 To .Items.Count - 1
        .SetItemChecked(ix, False)
      Next
    End With
  End Sub

End Class
