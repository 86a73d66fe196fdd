Option Explicit On
Imports System.Drawing.Printing

Partial Module modCommon

    ' The page settings (paper, orientation, margins) and printer that all printing shares; made
    ' on first use, so nothing asks for a printer before something is printed.
    Private SharedPageSettings As PageSettings

    '**********************************************************************
    '*  PrintPageSettings	()
    '*		The shared page settings, with the printer they belong to.
    '**********************************************************************
    Friend Function PrintPageSettings() As PageSettings
        If SharedPageSettings Is Nothing Then SharedPageSettings = New PageSettings(New PrinterSettings)
        Return SharedPageSettings
    End Function

    '**********************************************************************
    '*  PageSetup	()
    '*		Shows the page setup dialog for the page settings all printing shares.
    '**********************************************************************
    Friend Sub PageSetup()
        Try
            Using dlg As New PageSetupDialog
                dlg.PageSettings = PrintPageSettings()
                dlg.PrinterSettings = PrintPageSettings().PrinterSettings
                dlg.ShowDialog()
            End Using
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    '**********************************************************************
    '*  PrintChart	()
    '*		Prints a chart on one page, with the printer dialog first when asked.
    '**********************************************************************
    Friend Sub PrintChart(ByVal Chart As C1.Win.Chart.FlexChart, ByVal ShowPrintDialog As Boolean)
        Try
            PrintPicture(ChartPicture(Chart), Chart.Header.Content, ShowPrintDialog, False)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    '**********************************************************************
    '*  PrintNetwork	()
    '*		Prints (or previews) the network diagram of the main form.
    '**********************************************************************
    Friend Sub PrintNetwork(ByVal Frm As Form, ByVal Preview As Boolean)
        Try
            With CType(Frm, frmMain)
                Dim Picture As Bitmap
                If .picNetwork.Image IsNot Nothing Then
                    Picture = New Bitmap(.picNetwork.Image)
                Else
                    Picture = New Bitmap(.picNetwork.Width, .picNetwork.Height)
                    .picNetwork.DrawToBitmap(Picture, New Rectangle(0, 0, Picture.Width, Picture.Height))
                End If
                PrintPicture(Picture, "Network: " & modDosag.ThisProject.ProjectData.Name, False, Preview)
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    '**********************************************************************
    '*  ChartPicture	()
    '*		A picture of a chart, at least 800 x 600 pixels.
    '**********************************************************************
    Friend Function ChartPicture(ByVal Chart As C1.Win.Chart.FlexChart) As Bitmap
        Dim OldSize As Size = Chart.Size
        ' A chart on a hidden tab may never have been laid out; it is drawn at a printable size.
        If Chart.Width < 800 Or Chart.Height < 600 Then Chart.Size = New Size(Math.Max(Chart.Width, 800), Math.Max(Chart.Height, 600))
        Dim Picture As New Bitmap(Chart.Width, Chart.Height)
        Chart.DrawToBitmap(Picture, New Rectangle(0, 0, Picture.Width, Picture.Height))
        Chart.Size = OldSize
        Return Picture
    End Function

    '**********************************************************************
    '*  PrintPicture	()
    '*		Prints one picture, fitted to the page under its title.
    '**********************************************************************
    Private Sub PrintPicture(ByVal Picture As Image, ByVal Title As String, ByVal ShowPrintDialog As Boolean, ByVal Preview As Boolean)
        Using Doc As New PrintDocument
            Doc.DocumentName = IIf(Title = "", "SolleMex Graph", Title)
            Doc.PrinterSettings = PrintPageSettings().PrinterSettings
            Doc.DefaultPageSettings = PrintPageSettings()
            AddHandler Doc.PrintPage, Sub(sender As Object, e As PrintPageEventArgs)
                                          Dim Bounds As Rectangle = e.MarginBounds
                                          If Title <> "" Then
                                              Using TitleFont As New Font("Arial", 12, FontStyle.Bold)
                                                  PrintText(e.Graphics, Title, TitleFont, Bounds.Left, Bounds.Top)
                                                  Dim h As Integer = CInt(TitleFont.GetHeight(e.Graphics) * 1.5)
                                                  Bounds = New Rectangle(Bounds.Left, Bounds.Top + h, Bounds.Width, Bounds.Height - h)
                                              End Using
                                          End If
                                          ' Keep the picture's shape: the smaller of the two scales fits it.
                                          Dim Scale As Double = Math.Min(Bounds.Width / Picture.Width, Bounds.Height / Picture.Height)
                                          e.Graphics.DrawImage(Picture, Bounds.Left, Bounds.Top, CInt(Picture.Width * Scale), CInt(Picture.Height * Scale))
                                          e.HasMorePages = False
                                      End Sub
            If Preview Then
                ShowPreview(Doc)
            ElseIf ShowPrintDialog Then
                Using dlg As New PrintDialog
                    dlg.Document = Doc
                    dlg.UseEXDialog = True
                    If dlg.ShowDialog() = DialogResult.OK Then Doc.Print()
                End Using
            Else
                Doc.Print()
            End If
        End Using
    End Sub

    '**********************************************************************
    '*  PrintText	(), PrintTextWidth	()
    '*		Text on a printed page. Mono's printer pages (not its preview, drawn on a bitmap)
    '*		place and measure text in points while lines and pictures are in hundredths of an
    '*		inch, so there the text's position is scaled to match.
    '**********************************************************************
    Friend Sub PrintText(ByVal g As Graphics, ByVal Text As String, ByVal Font As Font, ByVal X As Single, ByVal Y As Single)
        g.DrawString(Text, Font, Brushes.Black, X / TextScale(g), Y / TextScale(g))
    End Sub

    Friend Function PrintTextWidth(ByVal g As Graphics, ByVal Text As String, ByVal Font As Font) As Single
        Return g.MeasureString(Text, Font).Width * TextScale(g)
    End Function

    Private Function TextScale(ByVal g As Graphics) As Single
        Return IIf(Type.GetType("Mono.Runtime") IsNot Nothing And g.DpiX <> 96, 100 / 72, 1)
    End Function

    '**********************************************************************
    '*  ShowPreview	()
    '*		Shows a document in the print preview. Its Page Setup closes it with Retry, and the
    '*		preview is shown again with the new page settings.
    '**********************************************************************
    Friend Sub ShowPreview(ByVal Doc As PrintDocument)
        Dim Result As DialogResult
        Do
            Doc.PrinterSettings = PrintPageSettings().PrinterSettings
            Doc.DefaultPageSettings = PrintPageSettings().Clone()
            ' Mono's preview draws each page on a bitmap of the paper's portrait size, so a
            ' landscape page is shown on the paper turned instead; the preview's Print puts the
            ' page settings back.
            With Doc.DefaultPageSettings
                If .Landscape Then .PaperSize = New PaperSize(.PaperSize.PaperName, .PaperSize.Height, .PaperSize.Width) : .Landscape = False
            End With
            Using dlg As New MyPrintPreviewDialog
                ' The size until the user's own placement has been saved (read back on Load).
                dlg.Size = New Size(Screen.PrimaryScreen.WorkingArea.Width * 2 \ 3, Screen.PrimaryScreen.WorkingArea.Height * 9 \ 10)
                dlg.Document = Doc
                Result = dlg.ShowDialog()
            End Using
        Loop While Result = DialogResult.Retry
    End Sub

    '**********************************************************************
    '*  SetupChartContextMenu	()
    '*		Joins the Copy, Print and Send to Excel items of a chart's right-click menu (made when
    '*		the chart has none). The graph options and return items stay with the form's own menu
    '*		handling; the two flags show them on a menu made here.
    '**********************************************************************
    Friend Sub SetupChartContextMenu(ByVal Chart As C1.Win.Chart.FlexChart, ByVal ShowGraphOptions As Boolean, ByVal ShowReturn As Boolean)
        Try
            If Chart.ContextMenuStrip Is Nothing Then
                Chart.ContextMenuStrip = New ContextMenuStrip
                Chart.ContextMenuStrip.Items.AddRange(New ToolStripItem() {New ToolStripMenuItem("&Copy"), New ToolStripMenuItem("&Print..."), New ToolStripMenuItem("Send to E&xcel...")})
                If ShowGraphOptions Then Chart.ContextMenuStrip.Items.Add("&Graph Options...")
                If ShowReturn Then Chart.ContextMenuStrip.Items.Add("&Return to Spreadsheet")
            End If
            ' The menu is shared by several charts and this runs on every tab change, so its items
            ' are joined once; Tag marks a joined item.
            For Each Item As ToolStripItem In Chart.ContextMenuStrip.Items
                Select Case Item.Text.Replace("&", "").Replace("...", "")
                    Case "Copy", "Print", "Send to Excel"
                        If Item.Tag Is Nothing Then
                            AddHandler Item.Click, AddressOf ChartMenu_Click
                            Item.Tag = "Chart"
                        End If
                End Select
            Next
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub ChartMenu_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim Item As ToolStripItem = sender
            Dim Chart As C1.Win.Chart.FlexChart = TryCast(CType(Item.Owner, ContextMenuStrip).SourceControl, C1.Win.Chart.FlexChart)
            If Chart Is Nothing Then Exit Sub
            Select Case Item.Text.Replace("&", "").Replace("...", "")
                Case "Copy"
                    Clipboard.SetImage(ChartPicture(Chart))
                Case "Print"
                    PrintChart(Chart, True)
                Case "Send to Excel"
                    Dim excel As New clsExcel
                    excel.ExportC1Chart(Chart, Chart.Header.Content, "", Nothing)
                    excel.Close()
            End Select
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

End Module
