Public Class frmMap

    ''' <summary>
    ''' Label names must stay lbl1 to lbl5; Tag takes the digit at index 3 as a string.
    ''' </summary>
    Private Sub lbl_LinkClicked( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
    Handles _
    lbl1.LinkClicked, lbl2.LinkClicked, lbl3.LinkClicked, lbl4.LinkClicked, lbl5.LinkClicked

        ' Use the last character of the calling control's Name property to set the Form.Tag property
        Me.Tag = CType(sender, System.Windows.Forms.LinkLabel).Name.Substring(3, 1)
        ' Setting this closes the modal dialog.
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
