' Lets the user pick an operating mode, runs the matching device action from two shared buttons,
' and holds a repeating angle-reading loop, a full form reset and a screenshot routine. Each mode
' radio button sets the text and enabled state of Button_Apply and Button_ReadStop, and the two
' click handlers dispatch on which mode is checked. Every device command goes the same way: byte 1
' of BufferOut gets a command code, the code is logged to sw, hidWriteEx sends the buffer, and
' WaitForData runs before the next command. The reset disposes and rebuilds all controls, restores
' chart axis settings and reconnects the HID link.
Imports System.IO
Imports System.IO.Ports
Imports System.Drawing.Imaging
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Threading.Thread
Imports System.Text.RegularExpressions
Imports ZENTEREL.HIDDLLInterface
Imports System.Runtime.InteropServices

Namespace ZENTEREL
Partial Public Class GARVEVEL_APP
    Inherits System.Windows.Forms.Form

    ' Define VID/PID for ZENTEREL
    Const VendorID1 As Integer = 6017
    ''' <summary>
    ''' Every hidWriteEx call in this class passes this vendor and product ID pair to pick the
    ''' device.
    ''' </summary>
    Const ProductID1 As Integer = 2012

    ' HID OUTPUT report data buffer

    ' Return code

    ' MULTIPLE CHECKED CHECK BOX
    Private Sub CheckBox_270_CheckStateChanged(sender As Object, e As EventArgs) Handles CheckBox_270.CheckStateChanged
        ' The handler runs on both check and uncheck, but only the checked branch acts. Clearing
        ' the other three angle boxes keeps at most one angle selected.
        If CheckBox_270.Checked Then
            Me.CheckBox_0.Checked = False
            Me.CheckBox_90.Checked = False
            Me.CheckBox_180.Checked = False
            ' A Brown back color on the USB or device button marks that link as down. Checking
            ' RadioButton_Main then moves the form out of settings mode; if that unchecks
            ' RadioButton_Settings, its handler clears and disables the angle and axis boxes,
            ' CheckBox_270 included.
            If Button_USB.BackColor = Color.Brown Then
                Me.Label_Status1.Text = "USB IS NOT CONNECTED"
                Me.RadioButton_Main.Checked = True
                Exit Sub
            End If
            If Button_VEGA9.BackColor = Color.Brown Then
                Me.Label_Status1.Text = "ZENTEREL IS NOT CONNECTED"
                Me.RadioButton_Main.Checked = True
                Exit Sub
            End If
            ' With no axis chosen, the method returns before any command is sent, and CheckBox_270
            ' stays checked.
            If Me.CheckBox_X.Checked = False And Me.CheckBox_Y.Checked = False And Me.CheckBox_Z.Checked = False Then
                Me.Label_Status1.Text = "SELECT AXIS"
                Exit Sub
            End If
            sleep(1)
            ' The three-command cycle repeats until CheckBox_270 is no longer checked, for example
            ' after another angle box or a mode change unchecks it.
            While Me.CheckBox_270.CheckState = CheckState.Checked
                ' Byte 0 is the HID report ID, kept at zero; byte 1 carries the command code.
                BufferOut(0) = &H0
                ' X wins over Y, and Y wins over Z. If X and Y are both checked, code 93 is sent.
                ' Z is the fallback, and the axis check above makes sure at least one axis is
                ' checked.
                If CheckBox_X.Checked Then : BufferOut(1) = 93 'SELECT X ANGLE
                ElseIf CheckBox_Y.Checked Then : BufferOut(1) = 96 'SELECT Y ANGLE
                Else : BufferOut(1) = 94 'SELECT Z ANGLE
                End If
                ' Each command is logged as "S:" plus its code, e.g. "S:93". WriteLine adds its
                ' own line break after the vbCrLf, so a blank line follows each entry.
                sw.WriteLine("S:" + BufferOut(1).ToString + vbCrLf)
                hidWriteEx(VendorID1, ProductID1, BufferOut(0)) 'Perform a USB HID Output report to the device.
                sleep(1)
                WaitForData()

                'READ ALL PRE-OPERATION PARAMETERS
                BufferOut(0) = &H0
                ' Code 80 is sent on every pass, not once before the loop, so it comes between the
                ' axis selection and the angle read each time.
                BufferOut(1) = 80   'READ VELOCITY PARAMETERS
                sw.WriteLine("S:" + BufferOut(1).ToString + vbCrLf)
                hidWriteEx(VendorID1, ProductID1, BufferOut(0))
                sleep(1)
                WaitForData()

                ' This status only shows during the loop, after the velocity command has
                ' completed.
                Me.Label_Status1.Text = "READ 270 DEGR"

                BufferOut(0) = &H0
                ' The read code follows the same axis precedence as the selection above: X gives
                ' 90, Y gives 91, anything else gives 92.
                If Me.CheckBox_X.Checked Then
                    BufferOut(1) = 90
                ElseIf Me.CheckBox_Y.Checked Then
                    BufferOut(1) = 91
                Else : BufferOut(1) = 92
                End If
                sw.WriteLine("S:" + BufferOut(1).ToString + vbCrLf)
                hidWriteEx(VendorID1, ProductID1, BufferOut(0))
                sleep(1)
                WaitForData()

                ' The box is checked again because it may have been unchecked while the read was
                ' pending. Without this, a reply that arrives after the stop would still overwrite
                ' TextBox_270.
                If CheckBox_270.CheckState = CheckState.Checked Then
                    Me.TextBox_270.Text = Me.usbinbuffer
                End If

            End While
            ' Code 99 is sent once, after the loop ends, so the device gets one closing command
            ' per run.
            sleep(1)
            BufferOut(0) = &H0
            BufferOut(1) = 99 'DONE RESPONSE
            sw.WriteLine("S:" + BufferOut(1).ToString + vbCrLf)
            hidWriteEx(VendorID1, ProductID1, BufferOut(0))
            sleep(1)
            WaitForData()
        End If
    End Sub
    ' RADIO BUTTON ON BOOT
    Private Sub RadioButton_Main_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_Main.CheckedChanged
        ' The mode handlers only set button labels and enabled state. The click handlers below
        ' choose their action from the checked mode, not from these labels.
        Me.Button_Apply.Enabled = False
        Me.Button_Apply.Text = "APPLY/START"
        Me.Button_ReadStop.Enabled = False
        Me.Button_ReadStop.Text = "READ/STOP"
    End Sub
    ''' <summary>
    ''' The button setup above the If runs whether Settings is being checked or unchecked. The
    ''' Checked branch enables the boxes with every angle cleared and X preselected. The Else branch
    ''' clears every box, which also ends the CheckBox_270 loop because that loop tests CheckState.
    ''' </summary>
    Private Sub RadioButton_Settings_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_Settings.CheckedChanged
        Me.Button_Apply.Enabled = True
        Me.Button_Apply.Text = "APPLY"
        Me.Button_ReadStop.Enabled = True
        Me.Button_ReadStop.Text = "READ"
        If Me.RadioButton_Settings.Checked Then
            Me.Button_Read_ACC.Enabled = True
            Me.Button_Apply_ACC.Enabled = True
            Me.CheckBox_0.Enabled = True
            Me.CheckBox_0.Checked = False
            Me.CheckBox_90.Enabled = True
            Me.CheckBox_90.Checked = False
            Me.CheckBox_180.Enabled = True
            Me.CheckBox_180.Checked = False
            Me.CheckBox_270.Enabled = True
            Me.CheckBox_270.Checked = False
            Me.CheckBox_X.Enabled = True
            Me.CheckBox_X.Checked = True
            Me.CheckBox_Y.Enabled = True
            Me.CheckBox_Z.Enabled = True
        Else
            Me.Button_Read_ACC.Enabled = False
            Me.Button_Apply_ACC.Enabled = False
            Me.CheckBox_0.Enabled = False
            Me.CheckBox_90.Enabled = False
            Me.CheckBox_180.Enabled = False
            Me.CheckBox_270.Enabled = False
            Me.CheckBox_X.Enabled = False
            Me.CheckBox_Y.Enabled = False
            Me.CheckBox_Z.Enabled = False
            Me.CheckBox_0.Checked = False
            Me.CheckBox_90.Checked = False
            Me.CheckBox_180.Checked = False
            Me.CheckBox_270.Checked = False
            Me.CheckBox_X.Checked = False
            Me.CheckBox_Y.Checked = False
            Me.CheckBox_Z.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Button_ReadStop starts disabled in this mode, and Button_ReadStop_Click acts for this mode
    ''' only while the button is enabled.
    ''' </summary>
    Private Sub RadioButton_DownloadMemory_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_DownloadMemory.CheckedChanged
        Me.Button_Apply.Enabled = True
        Me.Button_Apply.Text = "START"
        Me.Button_ReadStop.Enabled = False
        Me.Button_ReadStop.Text = "STOP"
    End Sub
    ''' <summary>
    ''' Unlike Download and Format, this mode leaves STOP enabled from the start.
    ''' </summary>
    Private Sub RadioButton_RealTime_CheckedChanged(sender As Object, e As EventArgs)
        Me.Button_Apply.Enabled = True
        Me.Button_Apply.Text = "START"
        Me.Button_ReadStop.Enabled = True
        Me.Button_ReadStop.Text = "STOP"
    End Sub
    Private Sub RadioButton_FormatMemory_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_FormatMemory.CheckedChanged
        Me.Button_Apply.Enabled = True
        Me.Button_Apply.Text = "START"
        Me.Button_ReadStop.Enabled = False
        Me.Button_ReadStop.Text = "STOP"
    End Sub
    Private Sub RadioButton_SaveFile_CheckedChanged(sender As Object, e As EventArgs)
        Me.Button_Apply.Enabled = True
        Me.Button_Apply.Text = "START"
        Me.Button_ReadStop.Enabled = False
        Me.Button_ReadStop.Text = "STOP"
    End Sub
    ''' <summary>
    ''' Button_ReadStop's text is not set here, so it keeps whatever label the previous mode gave
    ''' it.
    ''' </summary>
    Private Sub RadioButton_OpenFile_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_OpenFile.CheckedChanged
        Me.Button_Apply.Enabled = True
        Me.Button_Apply.Text = "OPEN"
        Me.Button_ReadStop.Enabled = False
    End Sub
    'RESET ALL BUTTONS
    Private Sub Button_ResetAll_Click(sender As Object, e As EventArgs) Handles Button_ResetAll.Click
        ' The form is rebuilt in its designer state. The WithEvents fields get the new controls,
        ' so the Handles clauses follow them. Clear only takes the old controls off the form, so
        ' they and the old timers and tooltips are disposed first.
        For Each old As Control In Me.Controls.Cast(Of Control)().ToArray()
            old.Dispose()
        Next
        ' The collection is disposed after the controls loop, so all old parts are gone before
        ' InitializeComponent creates the new ones.
        Me.components.Dispose()
        Me.Controls.Clear()
        ' Rebuilding discards all control state, including chart series data and any text typed
        ' into the boxes.
        Me.InitializeComponent()
        Me.Label_Status1.Text = ""
        Me.ProgressBar_Main.Visible = False

        'RESET CHART
        Me.Chart_ALT.ChartAreas("ALT").AxisX.IntervalAutoMode = -1
        ' The same block is applied to each of the five charts, each reached through a chart area
        ' named after its chart. The cursor and zoom settings let the user drag-select an X range
        ' to zoom in, and the scrollbar buttons move the zoomed view.
        Me.Chart_ALT.ChartAreas("ALT").AxisX.MajorGrid.Enabled = True
        Me.Chart_ALT.ChartAreas("ALT").AxisY.IntervalAutoMode = -1
        Me.Chart_ALT.ChartAreas("ALT").AxisY.MajorGrid.Enabled = True
        Me.Chart_ALT.ChartAreas("ALT").AxisY.LabelStyle.Enabled = True
        Me.Chart_ALT.ChartAreas("ALT").AxisX.IntervalAutoMode = -1
        Me.Chart_ALT.ChartAreas("ALT").CursorX.IsUserEnabled = True
        Me.Chart_ALT.ChartAreas("ALT").CursorX.IsUserSelectionEnabled = True
        Me.Chart_ALT.ChartAreas("ALT").AxisX.ScaleView.Zoomable = True
        Me.Chart_ALT.ChartAreas("ALT").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.All
        Me.Chart_ALT.ChartAreas("ALT").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.All
        Me.Chart_ALT.ChartAreas("ALT").AxisY.IsStartedFromZero = False

        Me.Chart_PRE.ChartAreas("PRE").AxisX.IntervalAutoMode = -1
        Me.Chart_PRE.ChartAreas("PRE").AxisX.MajorGrid.Enabled = True
        Me.Chart_PRE.ChartAreas("PRE").AxisY.IntervalAutoMode = -1
        Me.Chart_PRE.ChartAreas("PRE").AxisY.MajorGrid.Enabled = True
        Me.Chart_PRE.ChartAreas("PRE").AxisY.LabelStyle.Enabled = True
        Me.Chart_PRE.ChartAreas("PRE").AxisX.IntervalAutoMode = -1
        Me.Chart_PRE.ChartAreas("PRE").CursorX.IsUserEnabled = True
        Me.Chart_PRE.ChartAreas("PRE").CursorX.IsUserSelectionEnabled = True
        Me.Chart_PRE.ChartAreas("PRE").AxisX.ScaleView.Zoomable = True
        Me.Chart_PRE.ChartAreas("PRE").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.All
        Me.Chart_PRE.ChartAreas("PRE").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.All
        Me.Chart_PRE.ChartAreas("PRE").AxisY.IsStartedFromZero = False

        Me.Chart_VEL.ChartAreas("VEL").AxisX.IntervalAutoMode = -1
        Me.Chart_VEL.ChartAreas("VEL").AxisX.MajorGrid.Enabled = True
        Me.Chart_VEL.ChartAreas("VEL").AxisY.IntervalAutoMode = -1
        Me.Chart_VEL.ChartAreas("VEL").AxisY.MajorGrid.Enabled = True
        Me.Chart_VEL.ChartAreas("VEL").AxisY.LabelStyle.Enabled = True
        Me.Chart_VEL.ChartAreas("VEL").AxisX.IntervalAutoMode = -1
        Me.Chart_VEL.ChartAreas("VEL").CursorX.IsUserEnabled = True
        Me.Chart_VEL.ChartAreas("VEL").CursorX.IsUserSelectionEnabled = True
        Me.Chart_VEL.ChartAreas("VEL").AxisX.ScaleView.Zoomable = True
        Me.Chart_VEL.ChartAreas("VEL").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.All
        Me.Chart_VEL.ChartAreas("VEL").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.All
        Me.Chart_VEL.ChartAreas("VEL").AxisY.IsStartedFromZero = False

        Me.Chart_ACC.ChartAreas("ACC").AxisX.IntervalAutoMode = -1
        Me.Chart_ACC.ChartAreas("ACC").AxisX.MajorGrid.Enabled = True
        Me.Chart_ACC.ChartAreas("ACC").AxisY.IntervalAutoMode = -1
        Me.Chart_ACC.ChartAreas("ACC").AxisY.MajorGrid.Enabled = True
        Me.Chart_ACC.ChartAreas("ACC").AxisY.LabelStyle.Enabled = True
        Me.Chart_ACC.ChartAreas("ACC").AxisX.IntervalAutoMode = -1
        Me.Chart_ACC.ChartAreas("ACC").CursorX.IsUserEnabled = True
        Me.Chart_ACC.ChartAreas("ACC").CursorX.IsUserSelectionEnabled = True
        Me.Chart_ACC.ChartAreas("ACC").AxisX.ScaleView.Zoomable = True
        Me.Chart_ACC.ChartAreas("ACC").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.All
        Me.Chart_ACC.ChartAreas("ACC").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.All
        Me.Chart_ACC.ChartAreas("ACC").AxisY.IsStartedFromZero = False

        Me.Chart_TMP.ChartAreas("TMP").AxisX.IntervalAutoMode = -1
        Me.Chart_TMP.ChartAreas("TMP").AxisX.MajorGrid.Enabled = True
        Me.Chart_TMP.ChartAreas("TMP").AxisY.IntervalAutoMode = -1
        Me.Chart_TMP.ChartAreas("TMP").AxisY.MajorGrid.Enabled = True
        Me.Chart_TMP.ChartAreas("TMP").AxisY.LabelStyle.Enabled = True
        Me.Chart_TMP.ChartAreas("TMP").AxisX.IntervalAutoMode = -1
        Me.Chart_TMP.ChartAreas("TMP").CursorX.IsUserEnabled = True
        Me.Chart_TMP.ChartAreas("TMP").CursorX.IsUserSelectionEnabled = True
        Me.Chart_TMP.ChartAreas("TMP").AxisX.ScaleView.Zoomable = True
        Me.Chart_TMP.ChartAreas("TMP").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.All
        Me.Chart_TMP.ChartAreas("TMP").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.All
        Me.Chart_TMP.ChartAreas("TMP").AxisY.IsStartedFromZero = False

        ' In the chart library, NaN limits mean the Y axis range is computed from the data, not
        ' fixed.
        Me.Chart_ALT.ChartAreas("ALT").AxisY.Maximum = System.Double.NaN
        Me.Chart_ALT.ChartAreas("ALT").AxisY.Minimum = System.Double.NaN
        Me.Chart_TMP.ChartAreas("TMP").AxisY.Maximum = System.Double.NaN
        Me.Chart_TMP.ChartAreas("TMP").AxisY.Minimum = System.Double.NaN
        Me.Chart_PRE.ChartAreas("PRE").AxisY.Maximum = System.Double.NaN
        Me.Chart_PRE.ChartAreas("PRE").AxisY.Minimum = System.Double.NaN
        Me.Chart_VEL.ChartAreas("VEL").AxisY.Maximum = System.Double.NaN
        Me.Chart_VEL.ChartAreas("VEL").AxisY.Minimum = System.Double.NaN
        Me.Chart_ACC.ChartAreas("ACC").AxisY.Maximum = System.Double.NaN
        Me.Chart_ACC.ChartAreas("ACC").AxisY.Minimum = System.Double.NaN

        Me.Chart_ALT.ChartAreas("ALT").AxisY.IsStartedFromZero = False
        Me.Chart_PRE.ChartAreas("PRE").AxisY.IsStartedFromZero = False
        Me.Chart_VEL.ChartAreas("VEL").AxisY.IsStartedFromZero = False
        Me.Chart_ACC.ChartAreas("ACC").AxisY.IsStartedFromZero = False
        Me.Chart_TMP.ChartAreas("TMP").AxisY.IsStartedFromZero = False

        ' The scale is recalculated here so the automatic limits set above take effect at once,
        ' without waiting for new points.
        Me.Chart_ALT.ChartAreas("ALT").RecalculateAxesScale()
        Me.Chart_TMP.ChartAreas("TMP").RecalculateAxesScale()
        Me.Chart_PRE.ChartAreas("PRE").RecalculateAxesScale()
        Me.Chart_VEL.ChartAreas("VEL").RecalculateAxesScale()
        Me.Chart_ACC.ChartAreas("ACC").RecalculateAxesScale()

        'USB RESET
        HIDDLLInterface.DisconnectFromHID()
        ' The HID link is closed and reopened so the device connection starts over together with
        ' the rebuilt form.
        HIDDLLInterface.ConnectToHID(Me)
    End Sub

    ' SCREENSHOT CAPTURE ROUTINE
    Private Sub Button_Screenshot_Click(sender As Object, e As EventArgs) Handles Button_Screenshot.Click
        ' The bitmap matches the form's outer size. CopyFromScreen copies from the form's screen
        ' location, so anything drawn over the form at that moment is captured too.
        Dim _Bitmap As Bitmap = New Bitmap(Me.Width, Me.Height, Imaging.PixelFormat.Format32bppArgb)
        Dim screenGraphics As Graphics = Graphics.FromImage(_Bitmap)
        Dim jgpEncoder As ImageCodecInfo = GetEncoderInfo(ImageFormat.Jpeg)
        Dim myEncoder As System.Drawing.Imaging.Encoder = System.Drawing.Imaging.Encoder.Quality
        Dim myEncoderParameters As EncoderParameters = New EncoderParameters(1)
        ' Quality is passed as a Long (100&), the type the JPEG quality parameter takes; 100 is
        ' the highest setting.
        Dim myEncoderParameter As EncoderParameter = New EncoderParameter(myEncoder, 100&)
        myEncoderParameters.Param(0) = myEncoderParameter
        screenGraphics.CopyFromScreen(Me.Location.X, Me.Location.Y, 0, 0, Me.Size, CopyPixelOperation.SourceCopy)
        ' The name is built from date parts without zero padding, so 9:05:03 gives "9-5-3", and
        ' two shots in the same second share one file name. The SCREENSHOTS folder under the
        ' current directory must already exist, because nothing here creates it.
        _Bitmap.Save(System.IO.Path.Combine(System.IO.Directory.GetCurrentDirectory, "SCREENSHOTS", "ZENTEREL_" + CStr(Date.Now.Year) + "-" + CStr(Date.Now.Month) + "-" + CStr(Date.Now.Day) + "_" +
                    CStr(Date.Now.Hour) + "-" + CStr(Date.Now.Minute) + "-" + CStr(Date.Now.Second) + ".jpg"), jgpEncoder, myEncoderParameters)
        screenGraphics.Dispose()
        _Bitmap.Dispose()
        myEncoderParameters.Dispose()
        ' UPDATE AND OPEN FOLDER
        Process.Start("explorer.exe", System.IO.Path.Combine(System.IO.Directory.GetCurrentDirectory, "SCREENSHOTS"))
    End Sub

    ''' <summary>
    ''' Each mode has its own If, and the status is cleared first. Real-time and SaveFile have no
    ''' branch here, so for those modes Apply only clears the status.
    ''' </summary>
    Private Sub Button_Apply_Click(sender As Object, e As EventArgs) Handles Button_Apply.Click
        ClearStatus()
        If Me.RadioButton_Settings.Checked Then
            ApplySettings()
        End If
        If Me.RadioButton_OpenFile.Checked Then
            OpenFile()
        End If
        If Me.RadioButton_DownloadMemory.Checked Then
            DownloadMemory()
        End If
        If Me.RadioButton_FormatMemory.Checked Then
            FormatMemory()
        End If
    End Sub

    ''' <summary>
    ''' In download mode, the Enabled check means memory_dl_active is set to 2 only while STOP is
    ''' enabled. In settings mode, ReadSettings runs.
    ''' </summary>
    Private Sub Button_ReadStop_Click(sender As Object, e As EventArgs) Handles Button_ReadStop.Click
        ClearStatus()
        If Me.RadioButton_DownloadMemory.Checked Then
            If Me.Button_ReadStop.Enabled Then
                memory_dl_active = 2
            End If
        End If
        If Me.RadioButton_Settings.Checked Then
            ReadSettings()
        End If
    End Sub

End Class
End Namespace
