' Event handlers for one form that turn user edits into stored settings, chart changes and device
' traffic. Three text boxes parse whole numbers into FilterFactor, SpeedFactor and
' AccelerationFactor through a variable i declared outside these handlers. On bad input they show
' a balloon tooltip and clear the box. Chart check boxes show or hide series by switching between
' a real color and a fully transparent one, and the altitude boxes also paint or erase three event
' markers. The axis and angle boxes are kept mutually exclusive, and checking an angle box runs a
' loop of HID commands, each logged to sw, until that box is cleared, then sends one stop byte.
Imports System.IO.Ports
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Printing
Namespace ZENTEREL
Partial Public Class GARVEVEL_APP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Accepts only whole numbers from 1 to 40 for FilterFactor. Parsing uses NumberStyles.Any, so
    ''' " 12 " or "12.0" is read as 12. "-3" parses and then fails the range test, and text that is
    ''' not a number goes to the Catch.
    ''' </summary>
    Private Sub TextBox_FilterFactor_TextChanged(sender As Object, e As EventArgs) Handles TextBox_FilterFactor.TextChanged
        Try
            i = Int32.Parse(TextBox_FilterFactor.Text, Globalization.NumberStyles.Any)
        Catch ex As Exception
            Dim tp = New ToolTip()
            tp.IsBalloon = True
            tp.UseFading = True
            tp.ToolTipIcon = ToolTipIcon.Error
            tp.ToolTipTitle = "ONLY USE INTEGERS FROM 1 TO 40"
            ' The balloon appears 80 pixels above the box's top-left corner and stays for 2500
            ' milliseconds. Each failure creates a new ToolTip.
            tp.Show("Style is not an Integer value", TextBox_FilterFactor, New Drawing.Point(0, -80), 2500)
            ' Clearing the box raises TextChanged again, and the empty text then fails the parse.
            ' i still holds an earlier parse, so the handler ends here and FilterFactor keeps its
            ' last good value.
            TextBox_FilterFactor.Text = ""
            Exit Sub
        End Try
        ' Example: "45" parses to 45 and fails this test, so FilterFactor keeps its previous
        ' value. i now holds 45, not the last accepted number, so read FilterFactor rather than i
        ' for the current setting.
        If i >= 1 And i <= 40 Then
            FilterFactor = i
        Else
            Dim tp = New ToolTip()
            tp.IsBalloon = True
            tp.UseFading = True
            tp.ToolTipIcon = ToolTipIcon.Error
            tp.ToolTipTitle = "ONLY USE INTEGERS FROM 1 TO 40"
            tp.Show("Value was out of range", TextBox_FilterFactor, New Drawing.Point(0, -80), 2500)
            ' Clearing the box raises TextChanged with empty text, which fails the parse. A second
            ' balloon ("Style is not an Integer value") then follows the range message. In that
            ' nested call, setting "" again changes nothing and raises no further event, so the
            ' chain stops there.
            TextBox_FilterFactor.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Follows the FilterFactor pattern but with only a lower bound. Any non-negative value that
    ''' fits in Int32 is stored in SpeedFactor, including 0. Text too large for Int32 makes Parse
    ''' throw and takes the catch path.
    ''' </summary>
    Private Sub TextBox_FilterSpeed_TextChanged(sender As Object, e As EventArgs) Handles TextBox_FilterSpeed.TextChanged
        Try
            i = Int32.Parse(TextBox_FilterSpeed.Text, Globalization.NumberStyles.Any)
        Catch ex As Exception
            Dim tp = New ToolTip()
            tp.IsBalloon = True
            tp.UseFading = True
            tp.ToolTipIcon = ToolTipIcon.Error
            tp.ToolTipTitle = "ONLY USE INTEGERS >= 0"
            tp.Show("Style is not an Integer value", TextBox_FilterSpeed, New Drawing.Point(0, -80), 2500)
            ' As in the other boxes, this clear re-raises TextChanged. The empty text fails the
            ' parse, and the nested call returns without touching SpeedFactor.
            TextBox_FilterSpeed.Text = ""
            Exit Sub
        End Try
        ' Example: "-1" parses to -1, lands in the Else, and SpeedFactor is left as it was. "0" is
        ' stored.
        If i >= 0 Then
            SpeedFactor = i
        Else
            Dim tp = New ToolTip()
            tp.IsBalloon = True
            tp.UseFading = True
            tp.ToolTipIcon = ToolTipIcon.Error
            tp.ToolTipTitle = "ONLY USE INTEGERS >= 0"
            tp.Show("Value was out of range", TextBox_FilterSpeed, New Drawing.Point(0, -80), 2500)
            TextBox_FilterSpeed.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Mirrors the speed handler for AccelerationFactor: same lower bound of 0, no upper bound,
    ''' same tooltip and clearing behaviour.
    ''' </summary>
    Private Sub TextBox_FilterAcceleration_TextChanged(sender As Object, e As EventArgs) Handles TextBox_FilterAcceleration.TextChanged
        Try
            i = Int32.Parse(TextBox_FilterAcceleration.Text, Globalization.NumberStyles.Any)
        Catch ex As Exception
            Dim tp = New ToolTip()
            tp.IsBalloon = True
            tp.UseFading = True
            tp.ToolTipIcon = ToolTipIcon.Error
            tp.ToolTipTitle = "ONLY USE INTEGERS >= 0"
            tp.Show("Style is not an Integer value", TextBox_FilterAcceleration, New Drawing.Point(0, -80), 2500)
            TextBox_FilterAcceleration.Text = ""
            Exit Sub
        End Try
        ' Example: "7" stores 7 and "0" stores 0. Any negative number keeps the previous
        ' AccelerationFactor.
        If i >= 0 Then
            AccelerationFactor = i
        Else
            Dim tp = New ToolTip()
            tp.IsBalloon = True
            tp.UseFading = True
            tp.ToolTipIcon = ToolTipIcon.Error
            tp.ToolTipTitle = "ONLY USE INTEGERS >= 0"
            tp.Show("Value was out of range", TextBox_FilterAcceleration, New Drawing.Point(0, -80), 2500)
            ' The clear re-enters this handler through its catch path, so a second error balloon
            ' follows the range balloon.
            TextBox_FilterAcceleration.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Shows or hides the ACCX series of Chart_ACC. Hiding sets an ARGB color with alpha 0, so the
    ''' series and its points stay in the chart and simply become invisible. Showing restores
    ''' SeaGreen.
    ''' </summary>
    Private Sub CheckBoxX_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxX.CheckedChanged
        If CheckBoxX.Checked Then
            Try

                Chart_ACC.Series.Item("ACCX").Color = Drawing.Color.SeaGreen
            Catch ex As Exception
                ' Setting Checked to True when it is already True raises no CheckedChanged. A
                ' failed series lookup therefore just leaves the box checked, without re-entering
                ' the handler.
                CheckBoxX.Checked = True
            End Try
        Else
            ' This branch has no Try, so an exception from the series lookup here leaves the
            ' handler.
            Chart_ACC.Series.Item("ACCX").Color = Color.FromArgb(0, 0, 0, 0)
        End If
    End Sub

    ''' <summary>
    ''' Same show/hide scheme as CheckBoxX, applied to series ACCY and drawn in OrangeRed.
    ''' </summary>
    Private Sub CheckBoxY_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxY.CheckedChanged
        If CheckBoxY.Checked Then
            Try
                Chart_ACC.Series.Item("ACCY").Color = Drawing.Color.OrangeRed
            Catch ex As Exception
                CheckBoxY.Checked = True
            End Try
        Else
            Chart_ACC.Series.Item("ACCY").Color = Color.FromArgb(0, 0, 0, 0)
        End If
    End Sub

    ''' <summary>
    ''' Same show/hide scheme for series ACCZ, drawn in RoyalBlue.
    ''' </summary>
    Private Sub CheckBoxZ_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxZ.CheckedChanged
        If CheckBoxZ.Checked Then
            Try
                Chart_ACC.Series.Item("ACCZ").Color = Drawing.Color.RoyalBlue
            Catch ex As Exception
                CheckBoxZ.Checked = True
            End Try
        Else
            Chart_ACC.Series.Item("ACCZ").Color = Color.FromArgb(0, 0, 0, 0)
        End If
    End Sub

    ''' <summary>
    ''' Same show/hide scheme for series ACC_3D, drawn in Yellow.
    ''' </summary>
    Private Sub CheckBox3D_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3D.CheckedChanged
        If CheckBox3D.Checked Then
            Try
                Chart_ACC.Series.Item("ACC_3D").Color = Drawing.Color.Yellow
            Catch ex As Exception
                CheckBox3D.Checked = True
            End Try
        Else
            Chart_ACC.Series.Item("ACC_3D").Color = Color.FromArgb(0, 0, 0, 0)
        End If
    End Sub

    ''' <summary>
    ''' Shows or hides the ALT_PRE series of Chart_ALT, together with up to three marked points
    ''' labelled G max, V max and Burn Out. CheckBox2 and CheckBox3 repeat this logic for their own
    ''' series, so each series carries its own copy of the markers and hiding one series leaves the
    ''' others' markers alone.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked Then
            Try

                Chart_ALT.Series.Item("ALT_PRE").Color = Drawing.Color.Blue
                ' Markers are touched only when dt_flight has rows. With an empty table, only the
                ' series color changes.
                If dt_flight.Rows.Count <> 0 Then
                    ' When element 1 of altgmax is numeric, comparing it with Nothing compares it
                    ' with 0. A stored position of 0 therefore counts as unset, and no marker is
                    ' drawn for it.
                    If altgmax(1) <> Nothing Then
                        ' The point index is the stored position minus Xmin. Example: altgmax(1) =
                        ' 350 and Xmin = 100 select Points(250). An index below 0 or past the last
                        ' point throws and lands in the Catch.
                        Chart_ALT.Series.Item("ALT_PRE").Points(altgmax(1) - Xmin).BorderWidth = 5
                        Chart_ALT.Series.Item("ALT_PRE").Points(altgmax(1) - Xmin).Color = Color.Red
                        Chart_ALT.Series.Item("ALT_PRE").Points(altgmax(1) - Xmin).Label = "G max"
                        Chart_ALT.Series.Item("ALT_PRE").Points(altgmax(1) - Xmin).LabelForeColor = System.Drawing.Color.Red
                    End If
                    ' Same marking, using the position held in altvmax(1) and the label "V max".
                    If altvmax(1) <> Nothing Then
                        Chart_ALT.Series.Item("ALT_PRE").Points(altvmax(1) - Xmin).BorderWidth = 5
                        Chart_ALT.Series.Item("ALT_PRE").Points(altvmax(1) - Xmin).Color = Color.Red
                        Chart_ALT.Series.Item("ALT_PRE").Points(altvmax(1) - Xmin).Label = "V max"
                        Chart_ALT.Series.Item("ALT_PRE").Points(altvmax(1) - Xmin).LabelForeColor = System.Drawing.Color.Red
                    End If
                    ' Same marking, using burnout(1) and the label "Burn Out".
                    If burnout(1) <> Nothing Then
                        Chart_ALT.Series.Item("ALT_PRE").Points(burnout(1) - Xmin).BorderWidth = 5
                        Chart_ALT.Series.Item("ALT_PRE").Points(burnout(1) - Xmin).Color = Color.Red
                        Chart_ALT.Series.Item("ALT_PRE").Points(burnout(1) - Xmin).Label = "Burn Out"
                        Chart_ALT.Series.Item("ALT_PRE").Points(burnout(1) - Xmin).LabelForeColor = System.Drawing.Color.Red
                    End If
                End If
            Catch ex As Exception
                ' If an index step throws, earlier steps stay applied. The series may then be
                ' visible with only some of its markers drawn.
                CheckBox1.Checked = True
            End Try
        Else
            ' Unchecking hides the line with a zero-alpha color, then undoes each marker: border
            ' width 0, transparent color and empty label. The marked points therefore vanish along
            ' with the line.
            Chart_ALT.Series.Item("ALT_PRE").Color = Color.FromArgb(0, 0, 0, 0)
            ' Unlike the checked branch, this branch has no Try. An out-of-range marker index here
            ' raises out of the handler instead of being caught.
            If dt_flight.Rows.Count <> 0 Then
                If altgmax(1) <> Nothing Then
                    Chart_ALT.Series.Item("ALT_PRE").Points(altgmax(1) - Xmin).BorderWidth = 0
                    Chart_ALT.Series.Item("ALT_PRE").Points(altgmax(1) - Xmin).Color = Color.FromArgb(0, 0, 0, 0)
                    Chart_ALT.Series.Item("ALT_PRE").Points(altgmax(1) - Xmin).Label = ""
                    Chart_ALT.Series.Item("ALT_PRE").Points(altgmax(1) - Xmin).LabelForeColor = Color.FromArgb(0, 0, 0, 0)
                End If
                If altvmax(1) <> Nothing Then
                    Chart_ALT.Series.Item("ALT_PRE").Points(altvmax(1) - Xmin).BorderWidth = 0
                    Chart_ALT.Series.Item("ALT_PRE").Points(altvmax(1) - Xmin).Color = Color.FromArgb(0, 0, 0, 0)
                    Chart_ALT.Series.Item("ALT_PRE").Points(altvmax(1) - Xmin).Label = ""
                    Chart_ALT.Series.Item("ALT_PRE").Points(altvmax(1) - Xmin).LabelForeColor = Color.FromArgb(0, 0, 0, 0)
                End If
                If burnout(1) <> Nothing Then
                    Chart_ALT.Series.Item("ALT_PRE").Points(burnout(1) - Xmin).BorderWidth = 0
                    Chart_ALT.Series.Item("ALT_PRE").Points(burnout(1) - Xmin).Color = Color.FromArgb(0, 0, 0, 0)
                    Chart_ALT.Series.Item("ALT_PRE").Points(burnout(1) - Xmin).Label = ""
                    Chart_ALT.Series.Item("ALT_PRE").Points(burnout(1) - Xmin).LabelForeColor = Color.FromArgb(0, 0, 0, 0)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same logic as CheckBox1 for series ALT_ACC. The line is red and so are its markers, so on
    ''' this series a marker differs from the line only by its wider border and its label.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked Then
            Try
                Chart_ALT.Series.Item("ALT_ACC").Color = Drawing.Color.Red
                If dt_flight.Rows.Count <> 0 Then
                    If altgmax(1) <> Nothing Then
                        Chart_ALT.Series.Item("ALT_ACC").Points(altgmax(1) - Xmin).BorderWidth = 5
                        Chart_ALT.Series.Item("ALT_ACC").Points(altgmax(1) - Xmin).Color = Color.Red
                        Chart_ALT.Series.Item("ALT_ACC").Points(altgmax(1) - Xmin).Label = "G max"
                        Chart_ALT.Series.Item("ALT_ACC").Points(altgmax(1) - Xmin).LabelForeColor = System.Drawing.Color.Red
                    End If
                    If altvmax(1) <> Nothing Then
                        Chart_ALT.Series.Item("ALT_ACC").Points(altvmax(1) - Xmin).BorderWidth = 5
                        Chart_ALT.Series.Item("ALT_ACC").Points(altvmax(1) - Xmin).Color = Color.Red
                        Chart_ALT.Series.Item("ALT_ACC").Points(altvmax(1) - Xmin).Label = "V max"
                        Chart_ALT.Series.Item("ALT_ACC").Points(altvmax(1) - Xmin).LabelForeColor = System.Drawing.Color.Red
                    End If
                    If burnout(1) <> Nothing Then
                        Chart_ALT.Series.Item("ALT_ACC").Points(burnout(1) - Xmin).BorderWidth = 5
                        Chart_ALT.Series.Item("ALT_ACC").Points(burnout(1) - Xmin).Color = Color.Red
                        Chart_ALT.Series.Item("ALT_ACC").Points(burnout(1) - Xmin).Label = "Burn Out"
                        Chart_ALT.Series.Item("ALT_ACC").Points(burnout(1) - Xmin).LabelForeColor = System.Drawing.Color.Red
                    End If
                End If
            Catch ex As Exception
                CheckBox2.Checked = True
            End Try
        Else
            Chart_ALT.Series.Item("ALT_ACC").Color = Color.FromArgb(0, 0, 0, 0)
            If dt_flight.Rows.Count <> 0 Then
                If altgmax(1) <> Nothing Then
                    Chart_ALT.Series.Item("ALT_ACC").Points(altgmax(1) - Xmin).BorderWidth = 0
                    Chart_ALT.Series.Item("ALT_ACC").Points(altgmax(1) - Xmin).Color = Color.FromArgb(0, 0, 0, 0)
                    Chart_ALT.Series.Item("ALT_ACC").Points(altgmax(1) - Xmin).Label = ""
                    Chart_ALT.Series.Item("ALT_ACC").Points(altgmax(1) - Xmin).LabelForeColor = Color.FromArgb(0, 0, 0, 0)
                End If
                If altvmax(1) <> Nothing Then
                    Chart_ALT.Series.Item("ALT_ACC").Points(altvmax(1) - Xmin).BorderWidth = 0
                    Chart_ALT.Series.Item("ALT_ACC").Points(altvmax(1) - Xmin).Color = Color.FromArgb(0, 0, 0, 0)
                    Chart_ALT.Series.Item("ALT_ACC").Points(altvmax(1) - Xmin).Label = ""
                    Chart_ALT.Series.Item("ALT_ACC").Points(altvmax(1) - Xmin).LabelForeColor = Color.FromArgb(0, 0, 0, 0)
                End If
                If burnout(1) <> Nothing Then
                    Chart_ALT.Series.Item("ALT_ACC").Points(burnout(1) - Xmin).BorderWidth = 0
                    Chart_ALT.Series.Item("ALT_ACC").Points(burnout(1) - Xmin).Color = Color.FromArgb(0, 0, 0, 0)
                    Chart_ALT.Series.Item("ALT_ACC").Points(burnout(1) - Xmin).Label = ""
                    Chart_ALT.Series.Item("ALT_ACC").Points(burnout(1) - Xmin).LabelForeColor = Color.FromArgb(0, 0, 0, 0)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same logic as CheckBox1 for series ALT_AVG, drawn in green with red markers.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged
        If CheckBox3.Checked Then
            Try
                Chart_ALT.Series.Item("ALT_AVG").Color = Drawing.Color.Green
                If dt_flight.Rows.Count <> 0 Then
                    If altgmax(1) <> Nothing Then
                        Chart_ALT.Series.Item("ALT_AVG").Points(altgmax(1) - Xmin).BorderWidth = 5
                        Chart_ALT.Series.Item("ALT_AVG").Points(altgmax(1) - Xmin).Color = Color.Red
                        Chart_ALT.Series.Item("ALT_AVG").Points(altgmax(1) - Xmin).Label = "G max"
                        Chart_ALT.Series.Item("ALT_AVG").Points(altgmax(1) - Xmin).LabelForeColor = System.Drawing.Color.Red
                    End If
                    If altvmax(1) <> Nothing Then
                        Chart_ALT.Series.Item("ALT_AVG").Points(altvmax(1) - Xmin).BorderWidth = 5
                        Chart_ALT.Series.Item("ALT_AVG").Points(altvmax(1) - Xmin).Color = Color.Red
                        Chart_ALT.Series.Item("ALT_AVG").Points(altvmax(1) - Xmin).Label = "V max"
                        Chart_ALT.Series.Item("ALT_AVG").Points(altvmax(1) - Xmin).LabelForeColor = System.Drawing.Color.Red
                    End If
                    If burnout(1) <> Nothing Then
                        Chart_ALT.Series.Item("ALT_AVG").Points(burnout(1) - Xmin).BorderWidth = 5
                        Chart_ALT.Series.Item("ALT_AVG").Points(burnout(1) - Xmin).Color = Color.Red
                        Chart_ALT.Series.Item("ALT_AVG").Points(burnout(1) - Xmin).Label = "Burn Out"
                        Chart_ALT.Series.Item("ALT_AVG").Points(burnout(1) - Xmin).LabelForeColor = System.Drawing.Color.Red
                    End If
                End If
            Catch ex As Exception
                CheckBox3.Checked = True
            End Try
        Else
            Chart_ALT.Series.Item("ALT_AVG").Color = Color.FromArgb(0, 0, 0, 0)
            If dt_flight.Rows.Count <> 0 Then
                If altgmax(1) <> Nothing Then
                    Chart_ALT.Series.Item("ALT_AVG").Points(altgmax(1) - Xmin).BorderWidth = 0
                    Chart_ALT.Series.Item("ALT_AVG").Points(altgmax(1) - Xmin).Color = Color.FromArgb(0, 0, 0, 0)
                    Chart_ALT.Series.Item("ALT_AVG").Points(altgmax(1) - Xmin).Label = ""
                    Chart_ALT.Series.Item("ALT_AVG").Points(altgmax(1) - Xmin).LabelForeColor = Color.FromArgb(0, 0, 0, 0)
                End If
                If altvmax(1) <> Nothing Then
                    Chart_ALT.Series.Item("ALT_AVG").Points(altvmax(1) - Xmin).BorderWidth = 0
                    Chart_ALT.Series.Item("ALT_AVG").Points(altvmax(1) - Xmin).Color = Color.FromArgb(0, 0, 0, 0)
                    Chart_ALT.Series.Item("ALT_AVG").Points(altvmax(1) - Xmin).Label = ""
                    Chart_ALT.Series.Item("ALT_AVG").Points(altvmax(1) - Xmin).LabelForeColor = Color.FromArgb(0, 0, 0, 0)
                End If
                If burnout(1) <> Nothing Then
                    Chart_ALT.Series.Item("ALT_AVG").Points(burnout(1) - Xmin).BorderWidth = 0
                    Chart_ALT.Series.Item("ALT_AVG").Points(burnout(1) - Xmin).Color = Color.FromArgb(0, 0, 0, 0)
                    Chart_ALT.Series.Item("ALT_AVG").Points(burnout(1) - Xmin).Label = ""
                    Chart_ALT.Series.Item("ALT_AVG").Points(burnout(1) - Xmin).LabelForeColor = Color.FromArgb(0, 0, 0, 0)
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Keeps at most one axis box checked: checking X clears Y and Z. Each clear raises that box's
    ''' handler, which does nothing because its box is now unchecked. Unchecking X checks nothing
    ''' else, so no axis may be selected, which the angle handlers report as "SELECT AXIS".
    ''' </summary>
    Private Sub CheckBox_X_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_X.CheckedChanged
        If CheckBox_X.Checked Then
            CheckBox_Y.Checked = False
            CheckBox_Z.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Same exclusivity rule with Y as the chosen axis.
    ''' </summary>
    Private Sub CheckBox_Y_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_Y.CheckedChanged
        If CheckBox_Y.Checked Then
            CheckBox_X.Checked = False
            CheckBox_Z.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Same exclusivity rule with Z as the chosen axis.
    ''' </summary>
    Private Sub CheckBox_Z_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_Z.CheckedChanged
        If CheckBox_Z.Checked Then
            CheckBox_X.Checked = False
            CheckBox_Y.Checked = False
        End If
    End Sub


    ''' <summary>
    ''' Checking this box clears the other angle boxes, tests three preconditions in order and, if
    ''' all pass, loops over device commands for the selected axis until the box is cleared.
    ''' Clearing CheckBox_90 and CheckBox_180 raises their handlers, which return at once because
    ''' those boxes are now unchecked.
    ''' </summary>
    Private Sub CheckBox_0_CheckStateChanged(sender As Object, e As EventArgs) Handles CheckBox_0.CheckStateChanged
        If CheckBox_0.Checked Then
            CheckBox_90.Checked = False
            CheckBox_180.Checked = False
            CheckBox_270.Checked = False
            ' Connection state is read from button colors: a Brown Button_USB or Button_VEGA9
            ' stops the handler with a status message and selects RadioButton_Main. The angle box
            ' stays checked, and nothing is sent.
            If Button_USB.BackColor = Color.Brown Then
                Label_Status1.Text = "USB IS NOT CONNECTED"
                RadioButton_Main.Checked = True
            ElseIf Button_VEGA9.BackColor = Color.Brown Then
                Label_Status1.Text = "ZENTEREL IS NOT CONNECTED"
                RadioButton_Main.Checked = True
            ElseIf (CheckBox_X.Checked = False And CheckBox_Y.Checked = False And CheckBox_Z.Checked = False) Then
                Label_Status1.Text = "SELECT AXIS"
            Else
                sleep(1)
                ' This loop ends only when CheckBox_0 is unchecked while it runs, either by the
                ' user or by another angle box clearing it. Nothing inside the loop
                ' changes that state itself.
                While CheckBox_0.CheckState = CheckState.Checked
                    ' Every command has the same shape: element 0 set to 0 and element 1 holding
                    ' the command byte. It is then logged, sent with hidWriteEx from BufferOut(0),
                    ' and followed by sleep(1) and WaitForData before the next command.
                    BufferOut(0) = 0
                    ' Rotate bytes for 0 degrees: X &H5F, Y &H5D, Z &H62. The same values reappear
                    ' under other pairs in the 90 degree handler (&H5F is Y and &H5D is Z there).
                    ' A byte is only meaningful together with its angle and axis, so these tables
                    ' must be edited together.
                    If CheckBox_X.Checked = True Then
                        BufferOut(1) = &H5F '_
                    ElseIf CheckBox_Y.Checked = True Then
                        BufferOut(1) = &H5D ']
                    Else
                        BufferOut(1) = &H62 'b
                    End If
                    ' The log line holds the byte in decimal: &H5F becomes "S:95". The appended
                    ' vbCrLf plus WriteLine's own line break leaves a blank line after each entry.
                    sw.WriteLine("S:" & BufferOut(1).ToString() & vbCrLf)
                    HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
                    sleep(1)
                    WaitForData()
                    'READ CYLINDER 0 DEG - SEND COMMAND TO READ CYLINDER
                    sleep(1)
                    BufferOut(0) = 0
                    ' &H50 is the same read command in every angle handler and for every axis.
                    BufferOut(1) = &H50 'P
                    sw.WriteLine("S:" & BufferOut(1).ToString() & vbCrLf)
                    HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
                    sleep(1)
                    WaitForData()
                    ' The status text is set only after the read command's WaitForData has
                    ' returned.
                    Label_Status1.Text = "READ 0 DEGR"
                    'GET X OR Y OR Z CYLINDER VALUE
                    BufferOut(0) = 0
                    ' Value-request bytes: X &H5A, Y &H5B, Z &H5C. These are identical in all
                    ' three angle handlers.
                    If CheckBox_X.Checked = True Then
                        BufferOut(1) = &H5A 'Z
                    ElseIf CheckBox_Y.Checked = True Then
                        BufferOut(1) = &H5B '[
                    Else
                        BufferOut(1) = &H5C '\
                    End If
                    sw.WriteLine("S:" & BufferOut(1).ToString() & vbCrLf)
                    HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
                    sleep(1)
                    WaitForData()
                    ' The reading is shown only if the box is still checked. A value fetched
                    ' during the pass in which the box was cleared is dropped instead of
                    ' overwriting TextBox_0.
                    If CheckBox_0.CheckState = CheckState.Checked Then TextBox_0.Text = usbinbuffer
                End While
                sleep(1)
                BufferOut(0) = 0
                ' After the loop, &H63 is sent once whatever axis was used. It is the same stop
                ' byte in every angle handler and is sent only when the loop branch was entered.
                BufferOut(1) = &H63 'c
                sw.WriteLine("S:" & BufferOut(1).ToString() & vbCrLf)
                HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
                sleep(1)
                WaitForData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same flow as the 0 degree handler, with this angle's rotate bytes. Unlike the 0 and 180
    ''' degree handlers, it sends the read command and the stop byte without a preceding sleep(1).
    ''' </summary>
    Private Sub CheckBox_90_CheckStateChanged(sender As Object, e As EventArgs) Handles CheckBox_90.CheckStateChanged
        If CheckBox_90.Checked Then
            CheckBox_0.Checked = False
            CheckBox_180.Checked = False
            CheckBox_270.Checked = False
            If Button_USB.BackColor = Color.Brown Then
                Label_Status1.Text = "USB IS NOT CONNECTED"
                RadioButton_Main.Checked = True

            ElseIf Button_VEGA9.BackColor = Color.Brown Then
                Label_Status1.Text = "ZENTEREL IS NOT CONNECTED"
                RadioButton_Main.Checked = True

            ElseIf (CheckBox_X.Checked = False And CheckBox_Y.Checked = False And CheckBox_Z.Checked = False) Then
                Label_Status1.Text = "SELECT AXIS"
            Else
                sleep(1)
                While CheckBox_90.CheckState = CheckState.Checked
                    'ROTATE 90 DEG - SEND COMMAND TO ROTATE CYLINDER X, Y, Z
                    BufferOut(0) = 0
                    ' Rotate bytes for 90 degrees: X &H5E, Y &H5F, Z &H5D. &H5E also appears as Y
                    ' in the 180 degree handler.
                    If CheckBox_X.Checked = True Then
                        BufferOut(1) = &H5E '^
                    ElseIf CheckBox_Y.Checked = True Then
                        BufferOut(1) = &H5F '_
                    Else
                        BufferOut(1) = &H5D ']
                    End If
                    sw.WriteLine("S:" & BufferOut(1).ToString() & vbCrLf)
                    HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
                    sleep(1)
                    WaitForData()
                    'READ CYLINDER 90 DEG - SEND COMMAND TO READ CYLINDER
                    BufferOut(0) = 0
                    BufferOut(1) = &H50 'P
                    sw.WriteLine("S:" & BufferOut(1).ToString() & vbCrLf)
                    HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
                    sleep(1)
                    WaitForData()
                    Label_Status1.Text = "READ 90 DEGR"
                    'GET X OR Y OR Z CYLINDER VALUE
                    BufferOut(0) = 0
                    If CheckBox_X.Checked = True Then
                        BufferOut(1) = &H5A 'Z
                    ElseIf CheckBox_Y.Checked = True Then
                        BufferOut(1) = &H5B '[
                    Else
                        BufferOut(1) = &H5C '\
                    End If
                    sw.WriteLine("S:" & BufferOut(1).ToString() & vbCrLf)
                    HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
                    sleep(1)
                    WaitForData()
                    ' Only TextBox_90 receives readings from this loop, and only while CheckBox_90
                    ' is still checked.
                    If CheckBox_90.CheckState = CheckState.Checked Then TextBox_90.Text = usbinbuffer
                End While
                'STOP 90 DEG - SEND COMMAND TO STOP CYLINDER X, Y, Z
                BufferOut(0) = 0
                ' The stop byte &H63 is sent once after the loop, matching the other angle
                ' handlers.
                BufferOut(1) = &H63 'c
                sw.WriteLine("S:" & BufferOut(1).ToString() & vbCrLf)
                HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
                sleep(1)
                WaitForData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same flow for 180 degrees, with its own rotate bytes. Like the 0 degree handler, it pauses
    ''' with sleep(1) before the stop byte.
    ''' </summary>
    Private Sub CheckBox_180_CheckStateChanged(sender As Object, e As EventArgs) Handles CheckBox_180.CheckStateChanged
        If CheckBox_180.Checked Then
            CheckBox_0.Checked = False
            CheckBox_90.Checked = False
            CheckBox_270.Checked = False
            If Button_USB.BackColor = Color.Brown Then
                Label_Status1.Text = "USB IS NOT CONNECTED"
                RadioButton_Main.Checked = True
            ElseIf Button_VEGA9.BackColor = Color.Brown Then
                Label_Status1.Text = "ZENTEREL IS NOT CONNECTED"
                RadioButton_Main.Checked = True

            ElseIf (CheckBox_X.Checked = False And CheckBox_Y.Checked = False And CheckBox_Z.Checked = False) Then
                Label_Status1.Text = "SELECT AXIS"
            Else
                sleep(1)
                While CheckBox_180.CheckState = CheckState.Checked
                    'ROTATE 180 DEG - SEND COMMAND TO ROTATE CYLINDER X, Y, Z
                    BufferOut(0) = 0
                    ' Rotate bytes for 180 degrees: X &H60, Y &H5E, Z &H61. &H60 and &H61 are used
                    ' by no other angle handler.
                    If CheckBox_X.Checked = True Then
                        BufferOut(1) = &H60 '`
                    ElseIf CheckBox_Y.Checked = True Then
                        BufferOut(1) = &H5E '^
                    Else
                        BufferOut(1) = &H61 'a
                    End If
                    sw.WriteLine("S:" & BufferOut(1).ToString() & vbCrLf)
                    HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
                    sleep(1)
                    WaitForData()
                    'READ CYLINDER 180 DEG - SEND COMMAND TO READ CYLINDER
                    BufferOut(0) = 0
                    BufferOut(1) = &H50 'P
                    sw.WriteLine("S:" & BufferOut(1).ToString() & vbCrLf)
                    HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
                    sleep(1)
                    WaitForData()
                    Label_Status1.Text = "READ 180 DEGR"
                    'GET X OR Y OR Z CYLINDER VALUE
                    BufferOut(0) = 0
                    If CheckBox_X.Checked = True Then
                        BufferOut(1) = &H5A 'Z
                    ElseIf CheckBox_Y.Checked = True Then
                        BufferOut(1) = &H5B '[
                    Else
                        BufferOut(1) = &H5C '\
                    End If
                    sw.WriteLine("S:" & BufferOut(1).ToString() & vbCrLf)
                    HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
                    sleep(1)
                    WaitForData()
                    ' A reading taken in the pass that ends the loop is discarded, so TextBox_180
                    ' keeps the last value read while the box was checked.
                    If CheckBox_180.CheckState = CheckState.Checked Then TextBox_180.Text = usbinbuffer
                End While
                'STOP 180 DEG - SEND COMMAND TO STOP CYLINDER X, Y, Z
                sleep(1)
                BufferOut(0) = 0
                ' Sends the shared stop byte once after the loop, then waits for the device as
                ' after every other command.
                BufferOut(1) = &H63 'c
                sw.WriteLine("S:" & BufferOut(1).ToString() & vbCrLf)
                HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
                sleep(1)
                WaitForData()
            End If
        End If
    End Sub

End Class
End Namespace
