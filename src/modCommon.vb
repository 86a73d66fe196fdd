Option Explicit On

Imports C1.Win.Chart

''' <summary>
''' General helpers used throughout the program: messages, progress, small value functions,
''' text drawing, window placement, grid validation and chart axis limits.
''' </summary>
Module modCommon

    ''' <summary>
    ''' Calibration values that were not observed are NaN in memory and this number in the files.
    ''' </summary>
    Private Const NoData As Double = -999

#Region "Messages and progress"

    ''' <summary>
    ''' Shows an error message box with Msg and the exception's message. Never throws, as every
    ''' Catch in the program calls it.
    ''' </summary>
    Friend Sub ErrorMsg(ByVal Msg As String, Optional ByVal ex As Exception = Nothing)
        Try
            If ex IsNot Nothing Then
                Msg = IIf(Msg = "", "", Msg & vbCrLf & vbCrLf) & ex.Message
            End If
            MessageBox.Show(Msg, "SolleMex Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch
        End Try
    End Sub

    Private WithEvents ProgressForm As frmMain
    Private ProgressTotal As Integer
    Private ProgressLast As Integer
    Private ProgressAborted As Boolean

    ''' <summary>
    ''' Shows progress on frmMain's status bar and returns False when the user has pressed Escape
    ''' to abort. A first call with a MaxValue other than 100 sets the total that the following
    ''' calls with MaxValue 100 count towards (Value keeps counting to that total). (100, 100)
    ''' completes and hides the bar, unless it is the next step of such a count; (-1, ...) hides it.
    ''' </summary>
    Friend Function WriteProgress(ByVal Value As Integer, ByVal MaxValue As Integer, Optional ByVal Text As String = "", Optional ByVal Frm As Form = Nothing) As Boolean
        Try
            Dim Done As Boolean = Value < 0
            If MaxValue <> 100 Then
                ProgressTotal = MaxValue
                ProgressAborted = False
            ElseIf Value = 100 AndAlso (ProgressTotal <= 100 OrElse ProgressLast <> 99) Then
                Done = True
            End If
            ProgressLast = Value

            ' The bar is on frmMain; without an open frmMain nothing is shown.
            If TypeOf Frm Is frmMain Then
                ProgressForm = Frm
            ElseIf ProgressForm Is Nothing OrElse ProgressForm.IsDisposed Then
                ProgressForm = Application.OpenForms.OfType(Of frmMain).FirstOrDefault
            End If

            If Done Then
                ProgressTotal = 0
                ProgressAborted = False
                If ProgressForm IsNot Nothing Then
                    ProgressForm.StatusBarPanelProgress.Visible = False
                    If Text <> "" Then ProgressForm.StatusBarPanelText.Text = Text
                End If
                Return True
            End If

            If ProgressForm IsNot Nothing Then
                With ProgressForm.StatusBarPanelProgress
                    .Maximum = Max(1, IIf(ProgressTotal > 0, ProgressTotal, MaxValue))
                    .Value = Min(Max(Value, 0), .Maximum)
                    .Visible = True
                End With
                If Text <> "" Then ProgressForm.StatusBarPanelText.Text = Text
                ' Lets the bar paint and an Escape key press reach ProgressForm_KeyDown.
                Application.DoEvents()
            End If
            Return Not ProgressAborted
        Catch ex As Exception
            ErrorMsg("", ex)
            Return True
        End Try
    End Function

    Private Sub ProgressForm_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles ProgressForm.KeyDown
        ' frmMain has KeyPreview on, so Escape is seen whichever control has the focus.
        If e.KeyCode = Keys.Escape AndAlso ProgressForm.StatusBarPanelProgress.Visible Then ProgressAborted = True
    End Sub

#End Region

#Region "Values"

    Friend Function Max(ByVal ParamArray Values() As Double) As Double
        Max = Values(0)
        For Each v As Double In Values
            If v > Max Then Max = v
        Next
    End Function

    Friend Function Min(ByVal ParamArray Values() As Double) As Double
        Min = Values(0)
        For Each v As Double In Values
            If v < Min Then Min = v
        Next
    End Function

    ''' <summary>
    ''' "On" or "Off" for Flag; with a Value, the value as text when Flag is True and "Off"
    ''' otherwise (the reports search for that exact text).
    ''' </summary>
    Friend Function OnOff(ByVal Flag As Boolean, Optional ByVal Value As Object = Nothing) As String
        If Not Flag Then Return "Off"
        Return IIf(Value Is Nothing, "On", CStr(Value))
    End Function

    Friend Function YesNo(ByVal Flag As Boolean) As String
        Return IIf(Flag, "Yes", "No")
    End Function

    ''' <summary>
    ''' True when Value equals any item of List.
    ''' </summary>
    Friend Function ItemIn(ByVal Value As Object, ByVal ParamArray List() As Object) As Boolean
        For Each Item As Object In List
            If Value = Item Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Turns the files' no-data marker, just read, into NaN. NaN read as such stays NaN.
    ''' </summary>
    Friend Sub ConvertToNaN(ByRef Value As Double)
        If Value = NoData Then Value = Double.NaN
    End Sub

    ''' <summary>
    ''' The value to write for Value: the no-data marker for NaN, else the value.
    ''' </summary>
    Friend Function FromNaN(ByVal Value As Double) As Object
        Return IIf(Double.IsNaN(Value), NoData, Value)
    End Function

    ''' <summary>
    ''' Replacement when Value is NaN, else Value.
    ''' </summary>
    Friend Function TestNull(ByVal Value As Double, ByVal Replacement As Object) As Object
        Return IIf(Double.IsNaN(Value), Replacement, Value)
    End Function

#End Region

#Region "Files"

    ''' <summary>
    ''' Removes blanks and quotes around a file name typed or pasted by the user.
    ''' </summary>
    Friend Sub FixFilename(ByRef FileName As String)
        FileName = FileName.Trim.Trim(""""c).Trim
    End Sub

    ''' <summary>
    ''' Opens FileName with the program the system associates with it. Throws when the file is
    ''' missing or cannot be opened. Outside Windows, where Mono starts only executable files with
    ''' the shell, xdg-open is handed the file and Arguments are not used.
    ''' </summary>
    Friend Sub StartProcess(ByVal FileName As String, ByVal Arguments As String)
        If Not IO.File.Exists(FileName) Then Throw New IO.FileNotFoundException("The file " & FileName & " could not be found.", FileName)
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then
            Process.Start(New ProcessStartInfo(FileName, Arguments) With {.UseShellExecute = True})
        Else
            Process.Start(New ProcessStartInfo("xdg-open", """" & FileName & """") With {.UseShellExecute = False})
        End If
    End Sub

#End Region

#Region "Drawing"

    ''' <summary>
    ''' Draws Text at (X, Y) turned Angle degrees counter-clockwise (90 reads upwards), aligned
    ''' to that point by HAlign along the text and VAlign across it. A Font or Brush of Nothing
    ''' gives the default font or black.
    ''' </summary>
    Friend Sub DrawText(ByVal g As Graphics, ByVal Text As String, ByVal X As Single, ByVal Y As Single, ByVal Angle As Single, ByVal HAlign As StringAlignment, ByVal VAlign As StringAlignment, ByVal Font As Font, ByVal Brush As Brush)
        Dim State As Drawing2D.GraphicsState = g.Save
        Try
            g.TranslateTransform(X, Y)
            g.RotateTransform(-Angle)
            Using Format As New StringFormat With {.Alignment = HAlign, .LineAlignment = VAlign}
                g.DrawString(Text, If(Font, SystemFonts.DefaultFont), If(Brush, Brushes.Black), 0, 0, Format)
            End Using
        Finally
            g.Restore(State)
        End Try
    End Sub

    Friend Sub DrawText(ByVal g As Graphics, ByVal Text As String, ByVal Pt As PointF, ByVal Angle As Single, ByVal HAlign As StringAlignment, ByVal VAlign As StringAlignment, ByVal Font As Font, ByVal Brush As Brush)
        DrawText(g, Text, Pt.X, Pt.Y, Angle, HAlign, VAlign, Font, Brush)
    End Sub

    ''' <summary>
    ''' Maps user units (river miles across, drawing units down) to the pixels of a picture, as
    ''' the Scale method of a VB6 PictureBox did. Until SetUser is called user units are pixels.
    ''' </summary>
    Friend Class clsScaledPicture

        Friend Enum ScaleUnits
            PixelsToUser
            UserToPixels
        End Enum

        ' The pixel rectangle the user window is mapped into, and the user window.
        Private PixX1, PixY1, PixX2, PixY2 As Double
        Private UserX1, UserY1, UserX2, UserY2 As Double

        Public Sub New(ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer)
            SetClip(X1, Y1, X2, Y2)
            SetUser(X1, Y1, X2, Y2)
        End Sub

        ''' <summary>
        ''' The pixel rectangle, given by its corners.
        ''' </summary>
        Public Sub SetClip(ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer)
            PixX1 = X1 : PixY1 = Y1 : PixX2 = X2 : PixY2 = Y2
        End Sub

        ''' <summary>
        ''' The user window: XMin at the left and YMin at the top of the pixel rectangle. An empty
        ''' range is widened to one unit so the mapping stays finite.
        ''' </summary>
        Public Sub SetUser(ByVal XMin As Double, ByVal YMin As Double, ByVal XMax As Double, ByVal YMax As Double)
            UserX1 = XMin : UserY1 = YMin
            UserX2 = IIf(XMax = XMin, XMin + 1, XMax)
            UserY2 = IIf(YMax = YMin, YMin + 1, YMax)
        End Sub

        ''' <summary>
        ''' Converts a width, as VB6's ScaleX did: ScaleX(DpiX, PixelsToUser) is one inch in miles.
        ''' </summary>
        Public Function ScaleX(ByVal Value As Double, ByVal Units As ScaleUnits) As Double
            Dim PerUser As Double = (PixX2 - PixX1) / (UserX2 - UserX1)
            Return IIf(Units = ScaleUnits.UserToPixels, Value * PerUser, Value / PerUser)
        End Function

        ''' <summary>
        ''' Converts a height, as VB6's ScaleY did.
        ''' </summary>
        Public Function ScaleY(ByVal Value As Double, ByVal Units As ScaleUnits) As Double
            Dim PerUser As Double = (PixY2 - PixY1) / (UserY2 - UserY1)
            Return IIf(Units = ScaleUnits.UserToPixels, Value * PerUser, Value / PerUser)
        End Function

        ''' <summary>
        ''' A length across (symbol and text widths).
        ''' </summary>
        Public Function ScaleDistX(ByVal Value As Double, ByVal Units As ScaleUnits) As Double
            Return ScaleX(Value, Units)
        End Function

        ''' <summary>
        ''' A length down (symbol heights).
        ''' </summary>
        Public Function ScaleDistY(ByVal Value As Double, ByVal Units As ScaleUnits) As Double
            Return ScaleY(Value, Units)
        End Function

        ''' <summary>
        ''' Converts a point.
        ''' </summary>
        Public Function ScalePt(ByVal X As Double, ByVal Y As Double, ByVal Units As ScaleUnits) As PointF
            If Units = ScaleUnits.UserToPixels Then
                Return New PointF(CSng(PixX1 + ScaleX(X - UserX1, Units)), CSng(PixY1 + ScaleY(Y - UserY1, Units)))
            Else
                Return New PointF(CSng(UserX1 + ScaleX(X - PixX1, Units)), CSng(UserY1 + ScaleY(Y - PixY1, Units)))
            End If
        End Function

    End Class

#End Region

#Region "Window placement"

    ''' <summary>
    ''' Restores a form's placement saved by SaveWindowPos under the form's name.
    ''' </summary>
    Friend Sub GetWindowPos(ByVal AppName As String, ByVal Frm As Form)
        With Frm
            GetWindowPos(AppName, .Name, .Left, .Top, .Width, .Height, .WindowState)
        End With
    End Sub

    ''' <summary>
    ''' Reads a placement from the settings; values not saved keep what is passed in. A
    ''' minimised window comes back normal.
    ''' </summary>
    Friend Sub GetWindowPos(ByVal AppName As String, ByVal Section As String, ByRef Left As Integer, ByRef Top As Integer, ByRef Width As Integer, ByRef Height As Integer, ByRef State As FormWindowState)
        Try
            Left = GetSetting(AppName, Section, "Left", Left)
            Top = GetSetting(AppName, Section, "Top", Top)
            Width = GetSetting(AppName, Section, "Width", Width)
            Height = GetSetting(AppName, Section, "Height", Height)
            State = GetSetting(AppName, Section, "State", State)
            If State = FormWindowState.Minimized Then State = FormWindowState.Normal
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Saves a form's placement under the form's name; a maximised form keeps its normal bounds.
    ''' </summary>
    Friend Sub SaveWindowPos(ByVal AppName As String, ByVal Frm As Form)
        With Frm
            If .WindowState = FormWindowState.Normal Then
                SaveWindowPos(AppName, .Name, .Left, .Top, .Width, .Height, .WindowState)
            Else
                SaveWindowPos(AppName, .Name, .RestoreBounds.Left, .RestoreBounds.Top, .RestoreBounds.Width, .RestoreBounds.Height, .WindowState)
            End If
        End With
    End Sub

    Friend Sub SaveWindowPos(ByVal AppName As String, ByVal Section As String, ByVal Left As Integer, ByVal Top As Integer, ByVal Width As Integer, ByVal Height As Integer, ByVal State As FormWindowState)
        Try
            SaveSetting(AppName, Section, "Left", Left)
            SaveSetting(AppName, Section, "Top", Top)
            SaveSetting(AppName, Section, "Width", Width)
            SaveSetting(AppName, Section, "Height", Height)
            SaveSetting(AppName, Section, "State", CInt(State))
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

#End Region

#Region "Grids and charts"

    ''' <summary>
    ''' Checks the text being edited in a data grid cell. Cells with a drop-down list take their
    ''' list items. A cell holding a number must get a number, not negative unless it is a
    ''' temperature (the caption is the row's label in a two-column property grid, else the
    ''' column heading); calibration cells may also be left blank (no data) and may be negative.
    ''' A cell holding text must not be emptied. A rejected entry keeps the editor open with
    ''' the ErrorProvider message.
    ''' </summary>
    Friend Sub ValidateGrid(ByVal Fg As MyFlexGrid, ByVal e As C1.Win.FlexGrid.ValidateEditEventArgs, ByVal Ep As ErrorProvider)
        Try
            With Fg
                Dim Editor As Control = .Editor
                Dim msg As String = ""
                Dim OldValue As String = CStr(If(.Item(e.Row, e.Col), ""))
                Dim NewText As String = Editor.Text.Replace(vbCrLf, "").Trim
                Dim Caption As String = CStr(If(IIf(.Cols.Count = 2, .Item(e.Row, 0), .Item(0, e.Col)), ""))
                Dim IsCalibration As Boolean = (.Name = "fgCalibration")

                If .ComboList <> "" OrElse .Cols(e.Col).ComboList <> "" Then
                    msg = ""
                ElseIf IsNumeric(OldValue) OrElse (IsCalibration AndAlso OldValue = "") Then
                    If IsCalibration AndAlso NewText = "" Then
                        msg = ""
                    ElseIf Not IsNumeric(NewText) Then
                        msg = "You must enter a numeric value"
                    ElseIf Val(NewText) < 0 AndAlso Not IsCalibration AndAlso Not Caption Like "*Temp*" AndAlso Not Caption Like "*+/-*" Then
                        msg = "You must enter a non-negative number"
                    End If
                ElseIf OldValue.Trim <> "" AndAlso NewText = "" Then
                    msg = "You must enter a non-empty string"
                End If

                If msg = "" Then
                    Ep.SetError(Editor, "")
                    ' Line breaks are removed from accepted text.
                    Editor.Text = Editor.Text.Replace(vbCrLf, "")
                    e.Cancel = False
                Else
                    Ep.SetError(Editor, msg & " - press ESC to cancel edit")
                    e.Cancel = True
                End If
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the X and Y axis limits to round numbers around the data of all series in Chart.
    ''' </summary>
    Friend Sub SetAxisLimits(ByVal Chart As FlexChart, ByVal Reversed As Boolean)
        SetAxisLimits(Chart, Chart.AxisX, Reversed)
        SetAxisLimits(Chart, Chart.AxisY, Reversed)
    End Sub

    ''' <summary>
    ''' Sets Axis's Min and Max to round numbers around the data of all series in Chart. Reversed
    ''' is True for the river-mile plots, whose axes start at 0 unless the data go below it;
    ''' otherwise (regression plots) both ends follow the data.
    ''' </summary>
    Friend Sub SetAxisLimits(ByVal Chart As FlexChart, ByVal Axis As Axis, ByVal Reversed As Boolean)
        Dim DataMin As Double = Double.MaxValue, DataMax As Double = Double.MinValue
        Try
            Dim IsX As Boolean = (Axis Is Chart.AxisX)
            For Each ser As Series In Chart.Series
                If TypeOf ser.DataSource Is IEnumerable Then
                    For Each Item As Object In ser.DataSource
                        Dim v As Double = CDbl(CallByName(Item, IIf(IsX, ser.BindingX, ser.Binding), CallType.Get))
                        If Not Double.IsNaN(v) Then
                            DataMin = Min(DataMin, v)
                            DataMax = Max(DataMax, v)
                        End If
                    Next
                End If
            Next
            If DataMin > DataMax Then Exit Sub
            If Reversed AndAlso DataMin >= 0 Then DataMin = 0

            ' The step is the power of ten just below the range, halved or doubled to give 5 to
            ' 10 steps, e.g. data from 0 to 37 give the axis 0 to 40.
            Dim Range As Double = IIf(DataMax > DataMin, DataMax - DataMin, Math.Max(Math.Abs(DataMax), 1))
            Dim Stp As Double = 10 ^ Math.Floor(Math.Log10(Range))
            If Range / Stp < 2 Then
                Stp /= 5
            ElseIf Range / Stp < 5 Then
                Stp /= 2
            End If
            Axis.Min = Math.Floor(DataMin / Stp) * Stp
            Axis.Max = Math.Ceiling(DataMax / Stp) * Stp
            If Axis.Max = Axis.Min Then Axis.Max = Axis.Min + Stp
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Maps a marker number 0-15 onto the chart's markers, repeating them in order.
    ''' </summary>
    Friend Function ConvertToFlexChartMarker(ByVal Index As Integer) As C1.Chart.SymbolMarker
        Dim Markers As Array = [Enum].GetValues(GetType(C1.Chart.SymbolMarker))
        Return Markers.GetValue(Math.Abs(Index) Mod Markers.Length)
    End Function

#End Region

End Module

''' <summary>
''' Where a report goes.
''' </summary>
Public Enum enumOutput
    ''' <summary>Only into the report grid on screen.</summary>
    outputNone
    outputPreview
    ''' <summary>Straight to the default printer.</summary>
    outputPrint
    ''' <summary>To a printer chosen in the print dialog.</summary>
    outputPrinter
    outputFile
    outputExcel
End Enum

''' <summary>
''' The categories of the Streams tab; the values are cboStreamCat's item indexes.
''' </summary>
Friend Enum enumStreamCat
    Geometry = 0
    Depth = 1
    Velocity = 2
    WQRecalcPar = 3
    Inflows = 4
    DOCBODNBOD = 5
    Rates = 6
    Reaereation = 7
    AllData = 8
End Enum
