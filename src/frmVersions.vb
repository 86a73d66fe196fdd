''' <summary>
''' Chooser for the Version menu: the version names with check boxes, and Up/Down to change their
''' order. The caller fills the list, Order, Checks and the texts.
''' </summary>
Public Class frmVersions

    ''' <summary>
    ''' The number of versions that must be checked for OK, or 0 for one or more. With -1 (Change
    ''' Order) the checks are not looked at.
    ''' </summary>
    Friend Checks As Integer

    ''' <summary>
    ''' The index in Project() of each listed version, in the order shown.
    ''' </summary>
    Friend Order As New List(Of Integer)

    Private Sub btnUpDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUp.Click, btnDown.Click
        Dim i As Integer = clbVersions.SelectedIndex
        Dim j As Integer = i + IIf(sender Is btnUp, -1, 1)

        If i < 0 Or j < 0 Or j >= clbVersions.Items.Count Then Exit Sub
        ' The name, its check and its index in Project() move together.
        Dim Name As Object = clbVersions.Items(i)
        Dim Checked As Boolean = clbVersions.GetItemChecked(i)
        clbVersions.Items.RemoveAt(i)
        clbVersions.Items.Insert(j, Name)
        clbVersions.SetItemChecked(j, Checked)
        Dim Version As Integer = Order(i)
        Order(i) = Order(j)
        Order(j) = Version
        clbVersions.SelectedIndex = j
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        With clbVersions.CheckedIndices
            If (Checks = 0 And .Count = 0) Or (Checks > 0 And .Count <> Checks) Then
                MessageBox.Show("Please check " & IIf(Checks = 0, "one or more versions", IIf(Checks = 1, "one version", Checks & " versions")) & ".", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End With
        DialogResult = DialogResult.OK
    End Sub

End Class
