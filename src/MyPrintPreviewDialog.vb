''' <summary>
''' Adds a Print, Page Setup and Close context menu and Escape-to-close to the standard preview
''' dialog. Window position, zoom and auto-zoom are read from saved settings at construction and
''' load, and written back when the dialog closes. All three menu items share one click handler,
''' which picks its action from the item's caption.
''' </summary>
Public Class MyPrintPreviewDialog
    Inherits PrintPreviewDialog

    Public Sub New()
        ' All three items share mnuPreview_Click, which tells them apart only by their caption
        ' text.
        Dim mnuPrint As New ToolStripMenuItem("&Print", Nothing, AddressOf mnuPreview_Click, Keys.Control Or Keys.P)
        mnuPrint.Font = New Font(mnuPrint.Font, FontStyle.Bold)
        Dim mnuSep As New ToolStripSeparator
        Dim mnuPageSetup As New ToolStripMenuItem("&Page Setup...", Nothing, AddressOf mnuPreview_Click)
        Dim mnuClose As New ToolStripMenuItem("&Close", Nothing, AddressOf mnuPreview_Click)
        Dim mnuContext As New ContextMenuStrip
        mnuContext.Items.AddRange(New ToolStripItem() {mnuPrint, mnuSep, mnuPageSetup, mnuClose})
        Me.ContextMenuStrip = mnuContext

        AddHandler KeyPress, AddressOf PreviewKeyPress
        KeyPreview = True
        ' Saving on Closed lets the next instance restore this size, position and zoom in its
        ' constructor and Load handler.
        AddHandler Closed, AddressOf SavePosition

        Me.Text = "DalreVik Print Preview"
        ' The defaults 1.0 and True apply when nothing has been saved yet.
        PrintPreviewControl.Zoom = GetSetting("DOSAG", "PrintPreview", "Zoom", 1.0)
        PrintPreviewControl.AutoZoom = GetSetting("DOSAG", "PrintPreview", "AutoZoom", True)
    End Sub

    Private Sub SavePosition(ByVal sender As Object, ByVal e As EventArgs)
        SaveWindowPos("DOSAG", "PrintPreview", Me.Left, Me.Top, Me.Width, Me.Height, Me.WindowState)
        SaveSetting("DOSAG", "PrintPreview", "Zoom", Me.PrintPreviewControl.Zoom)
        SaveSetting("DOSAG", "PrintPreview", "AutoZoom", Me.PrintPreviewControl.AutoZoom)
    End Sub

    Public Sub mnuPreview_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim strAction As String
        ' Stripping the menu markers turns "&Page Setup..." into "Page Setup", so captions must
        ' stay in step with the Case labels below.
        strAction = CType(sender, ToolStripMenuItem).Text.Replace("...", "").Replace("&", "")
        ' Under Mono the preview leaves the document drawing into its own pages: Print and the
        ' preview shown again after Page Setup need a plain print controller.
        Document.PrintController = New Printing.StandardPrintController
        Select Case strAction
            Case "Print"
                Document.DefaultPageSettings = PrintPageSettings()
                Document.Print()
                Me.Close()

            Case "Page Setup"
                PageSetup()
                ' Setting DialogResult on a modal dialog closes it, handing Retry back to whoever
                ' showed the preview.
                Me.DialogResult = DialogResult.Retry

            Case "Close"
                Me.Close()
        End Select
    End Sub

    Private Sub PreviewKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        ' Keys.Escape is 27, the same code as the Escape character delivered by KeyPress.
        ' KeyPreview lets the form see the key before child controls.
        If e.KeyChar = Chr(Keys.Escape) Then
            ' User presses ESC
            Me.Close()
        End If
    End Sub

    Private Sub MyPrintPreviewDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Manual placement is needed so that the restored Left and Top are honoured rather than
        ' overridden by the default start position.
        Me.StartPosition = FormStartPosition.Manual

        GetWindowPos("DOSAG", "PrintPreview", Me.Left, Me.Top, Me.Width, Me.Height, Me.WindowState)

    End Sub
End Class
