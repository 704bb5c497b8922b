' Sends per-axis calibration values to a recorder over USB HID and polls its live sensor readings
' on a timer. The Apply handler works through four angles for the chosen axis. For each angle and
' each of its two bytes it sends a command code and expects "252", then sends the data byte and
' expects "2". Any other reply stores the last byte sent in fail_pos and calls Vega8Disconnected.
' Timer3 asks for acceleration, pressure and temperature one value at a time and derives magnitude
' and relative altitude. Both handlers share BufferOut, usbinbuffer and the sw log, and read
' usbinbuffer only after hidWriteEx and WaitForData.
Option Strict Off
Imports System.IO.Ports
Imports System.Convert
Namespace ZENTEREL
Partial Public Class GARVEVEL_APP
    Inherits System.Windows.Forms.Form



    'sensor data


  
    Private Sub Button_Apply_ACC_Click(sender As System.Object, e As System.EventArgs) Handles Button_Apply_ACC.Click
        ' A brown button is the connection test here: with no USB link nothing is sent and the
        ' form goes back to the main option.
        If Button_USB.BackColor = Color.Brown Then
            Label_Status1.Text = "USB IS NOT CONNECTED"
            Me.RadioButton_Main.Checked = True
            Exit Sub
        End If
        ' The recorder check comes after the USB check, so a missing USB link is reported first;
        ' this branch also hides the progress bar.
        If Button_VEGA9.BackColor = Color.Brown Then
            Label_Status1.Text = "ZENTEREL IS NOT CONNECTED"
            ProgressBar_Main.Visible = False
            Me.RadioButton_Main.Checked = True
            Exit Sub
        End If

        ' At least one axis must be ticked; if several are, the If/ElseIf order below sends X
        ' ahead of Y, and Y ahead of Z, and only that one axis is written.
        If Not CheckBox_X.Checked And Not CheckBox_Y.Checked And Not CheckBox_Z.Checked Then
            Label_Status1.Text = "SELECT AXIS"
            Exit Sub
        End If
        ' All four values are checked before the first byte goes out, so a wrong one leaves the
        ' recorder as it was.
        If Not (Short.TryParse(TextBox_0.Text, stemp) AndAlso Short.TryParse(TextBox_90.Text, stemp) AndAlso Short.TryParse(TextBox_180.Text, stemp) AndAlso Short.TryParse(TextBox_270.Text, stemp)) Then
            ' TryParse accepts only whole numbers from -32768 to 32767, so an entry such as 40000
            ' or 1.5 stops here.
            Label_Status1.Text = "WRONG VALUE"
            Exit Sub
        End If
        ' Eight data-byte writes each call ProgressBarIncrease on success, and the end sets 9, so
        ' the 0 to 9 range covers the starting value of 1 plus the eight steps.
        ProgressBar_Main.Minimum = 0
        ProgressBar_Main.Maximum = 9
        ProgressBar_Main.Value = 1
        ProgressBar_Main.Visible = True
        DataReceived = False
        '----------------------------------b0 0
        stemp = Short.Parse(TextBox_0.Text)
        ' GetBytes on a Short gives two bytes in machine order; on a little-endian PC 300 (0x012C)
        ' gives bytes(0)=44 and bytes(1)=1, sent as B0 then B1.
        bytes = BitConverter.GetBytes(stemp)
        ' Command codes run in blocks of eight per axis (X from 180, Y from 188, Z from 196), with
        ' code = base + 2*angle index + byte index; for example, Y at 180 degrees byte 1 is 188 +
        ' 4 + 1 = 193.
        BufferOut(0) = 0
        If CheckBox_X.Checked Then
            Label_Status1.Text = "X-axis 0 B0"
            BufferOut(1) = 180
        ElseIf CheckBox_Y.Checked Then
            Label_Status1.Text = "Y-axis 0 B0"
            BufferOut(1) = 188
        Else
            Label_Status1.Text = "Z-axis 0 B0"
            BufferOut(1) = 196
        End If

        ' Each outgoing byte is logged with an "S:" prefix; the extra vbCrLf after WriteLine
        ' leaves a blank line between entries.
        sw.WriteLine("S:" & BufferOut(1).ToString & vbCrLf)
        ' The report carries 0 in BufferOut(0) and the payload in BufferOut(1); the two are
        ' refilled before every write because the data byte reuses slot 1.
        hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        sleep(1)
        WaitForData()
        sleep(10)
        'must read
        If usbinbuffer <> "252" Then
            ' A wrong acknowledgement ends the sequence part way through, so angles already
            ' written stay on the recorder and later ones are not sent.
            fail_pos = BufferOut(1)
            Vega8Disconnected()
            Exit Sub

        End If
        '---------------------------------------
        BufferOut(0) = 0
        ' The low byte follows its command code; the recorder answers a data byte with "2" rather
        ' than "252".
        BufferOut(1) = bytes(0)
        sw.WriteLine("S:" & BufferOut(1).ToString & vbCrLf)
        hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        sleep(1)
        WaitForData()
        'must read
        If usbinbuffer <> "2" Then
            ' Here fail_pos holds the data byte itself, not the command code, so a failure on the
            ' low byte of 300 stores 44.
            fail_pos = BufferOut(1)
            Vega8Disconnected()
            Exit Sub

        Else
            ProgressBarIncrease()
        End If
        ' Eleven sleep(1) calls give a short pause between one value byte and the next command.
        For s = 0 To 10
            sleep(1)
        Next s
        '-----------------------------------b0 1

        If CheckBox_X.Checked Then
            Label_Status1.Text = "X-axis 0 B1"
            ' Byte 1 of each angle uses the code one above its byte 0 code.
            BufferOut(1) = 181
        ElseIf CheckBox_Y.Checked Then
            Label_Status1.Text = "Y-axis 0 B1"
            BufferOut(1) = 189
        Else
            Label_Status1.Text = "Z-axis 0 B1"
            BufferOut(1) = 197
        End If
        BufferOut(0) = 0
        sw.WriteLine("S:" & BufferOut(1).ToString & vbCrLf)
        hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        sleep(1)
        WaitForData()
        sleep(10)
        'must read
        If usbinbuffer <> "252" Then
            fail_pos = BufferOut(1)
            Vega8Disconnected()
            Exit Sub

        End If
        '---------------------------------------
        sleep(1)
        BufferOut(0) = 0
        ' The high byte comes from the same bytes array filled for this angle, so bytes must not
        ' be refilled between B0 and B1.
        BufferOut(1) = bytes(1)
        sw.WriteLine("S:" & BufferOut(1).ToString & vbCrLf)
        hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        sleep(1)
        WaitForData()
        'must read
        If usbinbuffer <> "2" Then
            fail_pos = BufferOut(1)
            Vega8Disconnected()
            Exit Sub

        Else
            ProgressBarIncrease()
        End If
        For s = 0 To 10
            sleep(1)
        Next s
        '-----------------------------------b90 0
        stemp = Short.Parse(TextBox_90.Text)
        ' Short.Parse sees text that TryParse has already accepted, and bytes is refilled here for
        ' the 90 degree value.
        bytes = BitConverter.GetBytes(stemp)
        BufferOut(0) = 0
        If CheckBox_X.Checked Then
            Label_Status1.Text = "X-axis 90 B0"
            ' 90 degrees is angle index 1, so its codes are base + 2 and base + 3.
            BufferOut(1) = 182
        ElseIf CheckBox_Y.Checked Then
            Label_Status1.Text = "Y-axis 90 B0"
            BufferOut(1) = 190
        Else
            Label_Status1.Text = "Z-axis 90 B0"
            BufferOut(1) = 198
        End If

        sw.WriteLine("S:" & BufferOut(1).ToString & vbCrLf)
        hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        sleep(1)
        WaitForData()
        sleep(10)
        'must read
        If usbinbuffer <> "252" Then
            fail_pos = BufferOut(1)
            Vega8Disconnected()
            Exit Sub

        End If
        '---------------------------------------
        sleep(1)
        BufferOut(0) = 0
        BufferOut(1) = bytes(0)
        sw.WriteLine("S:" & BufferOut(1).ToString & vbCrLf)
        hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        sleep(1)
        WaitForData()
        'must read
        If usbinbuffer <> "2" Then
            fail_pos = BufferOut(1)
            Vega8Disconnected()
            Exit Sub

        Else
            ProgressBarIncrease()
        End If
        For s = 0 To 10
            sleep(1)
        Next s
        '-----------------------------------b90 1

        If CheckBox_X.Checked Then
            Label_Status1.Text = "X-axis 90 B1"
            BufferOut(1) = 183
        ElseIf CheckBox_Y.Checked Then
            Label_Status1.Text = "Y-axis 90 B1"
            BufferOut(1) = 191
        Else
            Label_Status1.Text = "Z-axis 90 B1"
            BufferOut(1) = 199
        End If
        BufferOut(0) = 0
        sw.WriteLine("S:" & BufferOut(1).ToString & vbCrLf)
        hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        sleep(1)
        WaitForData()
        sleep(10)
        'must read
        If usbinbuffer <> "252" Then
            fail_pos = BufferOut(1)
            Vega8Disconnected()
            Exit Sub

        End If
        '---------------------------------------
        sleep(1)
        BufferOut(0) = 0
        BufferOut(1) = bytes(1)
        sw.WriteLine("S:" & BufferOut(1).ToString & vbCrLf)
        hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        sleep(1)
        WaitForData()
        'must read
        If usbinbuffer <> "2" Then
            fail_pos = BufferOut(1)
            Vega8Disconnected()
            Exit Sub

        Else
            ProgressBarIncrease()
        End If
        For s = 0 To 10
            sleep(1)
        Next s
        '-----------------------------------b180 0
        stemp = Short.Parse(TextBox_180.Text)
        ' 180 degrees is angle index 2: codes base + 4 and base + 5.
        bytes = BitConverter.GetBytes(stemp)
        BufferOut(0) = 0
        If CheckBox_X.Checked Then
            Label_Status1.Text = "X-axis 180 B0"
            BufferOut(1) = 184
        ElseIf CheckBox_Y.Checked Then
            Label_Status1.Text = "Y-axis 180 B0"
            BufferOut(1) = 192
        Else
            Label_Status1.Text = "Z-axis 180 B0"
            BufferOut(1) = 200
        End If

        sw.WriteLine("S:" & BufferOut(1).ToString & vbCrLf)
        hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        sleep(1)
        WaitForData()
        sleep(10)
        'must read
        If usbinbuffer <> "252" Then
            fail_pos = BufferOut(1)
            Vega8Disconnected()
            Exit Sub

        End If
        '---------------------------------------
        sleep(1)
        BufferOut(0) = 0
        BufferOut(1) = bytes(0)
        sw.WriteLine("S:" & BufferOut(1).ToString & vbCrLf)
        hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        sleep(1)
        WaitForData()
        'must read
        If usbinbuffer <> "2" Then
            fail_pos = BufferOut(1)
            Vega8Disconnected()
            Exit Sub

        Else
            ProgressBarIncrease()
        End If
        For s = 0 To 10
            sleep(1)
        Next s
        '-----------------------------------b180 1

        If CheckBox_X.Checked Then
            Label_Status1.Text = "X-axis 180 B1"
            BufferOut(1) = 185
        ElseIf CheckBox_Y.Checked Then
            Label_Status1.Text = "Y-axis 180 B1"
            BufferOut(1) = 193
        Else
            Label_Status1.Text = "Z-axis 180 B1"
            BufferOut(1) = 201
        End If
        BufferOut(0) = 0
        sw.WriteLine("S:" & BufferOut(1).ToString & vbCrLf)
        hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        sleep(1)
        WaitForData()
        sleep(10)
        'must read
        If usbinbuffer <> "252" Then
            fail_pos = BufferOut(1)
            Vega8Disconnected()
            Exit Sub

        End If
        '---------------------------------------
        sleep(1)
        BufferOut(0) = 0
        BufferOut(1) = bytes(1)
        sw.WriteLine("S:" & BufferOut(1).ToString & vbCrLf)
        hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        sleep(1)
        WaitForData()
        'must read
        If usbinbuffer <> "2" Then
            fail_pos = BufferOut(1)
            Vega8Disconnected()
            Exit Sub

        Else
            ProgressBarIncrease()
        End If
        For s = 0 To 10
            sleep(1)
        Next s
        '-----------------------------------b270 0
        stemp = Short.Parse(TextBox_270.Text)
        ' 270 degrees is angle index 3: codes base + 6 and base + 7, the last pair of each axis
        ' block.
        bytes = BitConverter.GetBytes(stemp)
        BufferOut(0) = 0
        If CheckBox_X.Checked Then
            Label_Status1.Text = "X-axis 270 B0"
            BufferOut(1) = 186
        ElseIf CheckBox_Y.Checked Then
            Label_Status1.Text = "Y-axis 270 B0"
            BufferOut(1) = 194
        Else
            Label_Status1.Text = "Z-axis 270 B0"
            BufferOut(1) = 202
        End If

        sw.WriteLine("S:" & BufferOut(1).ToString & vbCrLf)
        hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        sleep(1)
        WaitForData()
        sleep(10)
        'must read
        If usbinbuffer <> "252" Then
            fail_pos = BufferOut(1)
            Vega8Disconnected()
            Exit Sub

        End If
        '---------------------------------------
        sleep(1)
        BufferOut(0) = 0
        BufferOut(1) = bytes(0)
        sw.WriteLine("S:" & BufferOut(1).ToString & vbCrLf)
        hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        sleep(1)
        WaitForData()
        'must read
        If usbinbuffer <> "2" Then
            fail_pos = BufferOut(1)
            Vega8Disconnected()
            Exit Sub

        Else
            ProgressBarIncrease()
        End If
        For s = 0 To 10
            sleep(1)
        Next s
        '-----------------------------------b270 1

        If CheckBox_X.Checked Then
            Label_Status1.Text = "X-axis 270 B1"
            BufferOut(1) = 187
        ElseIf CheckBox_Y.Checked Then
            Label_Status1.Text = "Y-axis 270 B1"
            BufferOut(1) = 195
        Else
            Label_Status1.Text = "Z-axis 270 B1"
            BufferOut(1) = 203
        End If
        BufferOut(0) = 0
        sw.WriteLine("S:" & BufferOut(1).ToString & vbCrLf)
        hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        sleep(1)
        WaitForData()
        sleep(10)
        'must read
        If usbinbuffer <> "252" Then
            fail_pos = BufferOut(1)
            Vega8Disconnected()
            Exit Sub

        End If
        '---------------------------------------
        sleep(1)
        BufferOut(0) = 0
        BufferOut(1) = bytes(1)
        sw.WriteLine("S:" & BufferOut(1).ToString & vbCrLf)
        hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        sleep(1)
        WaitForData()
        'must read
        If usbinbuffer <> "2" Then
            fail_pos = BufferOut(1)
            Vega8Disconnected()
            Exit Sub

        Else
            ProgressBarIncrease()
        End If
        For s = 0 To 10
            sleep(1)
        Next s
        '-----------------------------------------------------------------------------------

        Label_Status1.Text = "SETTINGS UPDATED"
        ' Success fills the bar at 9, whatever value the eight increments left it at.
        ProgressBar_Main.Value = 9
        ' Eleven sleep(10) calls keep the success message on screen before it is cleared.
        For s = 0 To 10
            sleep(10)
        Next s
        Label_Status1.Text = ""
        ProgressBar_Main.Visible = False
        ProgressBar_Main.Value = 0
        ' Success and both connection errors end on the main option; a missing axis or a bad value
        ' leaves the current selection so the user can correct the input.
        Me.RadioButton_Main.Checked = True
    End Sub

    Private Sub Timer3_Tick(sender As System.Object, e As System.EventArgs) Handles Timer3.Tick
        'read acceleration x,y,z
        'read pressure_temperature
        '---------------------1 achse x
        BufferOut(0) = 0
        ' Code 80 is sent and its reply awaited but not used; the X value is read after code 81.
        BufferOut(1) = 80
        sw.WriteLine("S:" & BufferOut(1).ToString & vbCrLf)
        hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        sleep(1)
        WaitForData()
        BufferOut(0) = 0
        BufferOut(1) = 81
        sw.WriteLine("S:" & BufferOut(1).ToString & vbCrLf)
        hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        sleep(1)
        WaitForData()
        ' Each tick appends one row in the form x;y;z;pressure;temperature; and the line break is
        ' added after temperature.
        TextBox_Data.AppendText(usbinbuffer & ";")
        Label_ACCX.Text = usbinbuffer
        ' Double.Parse uses the current culture, and a reply that is not a number throws here.
        accx = Double.Parse(usbinbuffer)
        ' DoEvents lets the labels repaint between the blocking waits for each value.
        System.Windows.Forms.Application.DoEvents()

        '------------------------------------
        BufferOut(0) = 0
        ' Y and Z follow on odd codes 83 and 85, each used alone without the even code before it.
        BufferOut(1) = 83
        sw.WriteLine("S:" & BufferOut(1).ToString & vbCrLf)
        hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        sleep(1)
        WaitForData()
        TextBox_Data.AppendText(usbinbuffer & ";")
        Label_ACCY.Text = usbinbuffer
        accy = Double.Parse(usbinbuffer)
        System.Windows.Forms.Application.DoEvents()
        '-------------------------------------
        BufferOut(0) = 0
        BufferOut(1) = 85
        sw.WriteLine("S:" & BufferOut(1).ToString & vbCrLf)
        hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        sleep(1)
        WaitForData()
        TextBox_Data.AppendText(usbinbuffer & ";")
        Label_ACCZ.Text = usbinbuffer
        accz = Double.Parse(usbinbuffer)
        System.Windows.Forms.Application.DoEvents()
        '------------------------------------
        'press
        BufferOut(0) = 0
        ' Pressure uses code 87 and is shown to two decimals; the altitude formula below treats it
        ' as kPa because it divides by 101.325.
        BufferOut(1) = 87
        sw.WriteLine("S:" & BufferOut(1).ToString & vbCrLf)
        hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        sleep(1)
        WaitForData()
        TextBox_Data.AppendText(usbinbuffer & ";")
        pressure = Double.Parse(usbinbuffer)
        Label_PRE.Text = pressure.ToString("F2")
        System.Windows.Forms.Application.DoEvents()

        'temp
        BufferOut(0) = 0
        ' Temperature uses code 89 and must be read before the altitude step, which converts it to
        ' kelvin.
        BufferOut(1) = 89
        sw.WriteLine("S:" & BufferOut(1).ToString & vbCrLf)
        hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        sleep(1)
        WaitForData()
        TextBox_Data.AppendText(usbinbuffer & ";" & vbCrLf)
        temperature = Double.Parse(usbinbuffer)
        Label_TMP.Text = temperature.ToString("F2")
        System.Windows.Forms.Application.DoEvents()
        sleep(1)

        ' This is the vector magnitude of the three axes; readings 3, 4 and 0 give 5.00.
        acc3d = ((accx ^ 2) + (accy ^ 2) + (accz ^ 2)) ^ 0.5
        Label_ACC_3D.Text = acc3d.ToString("F2")
        'altitube meters see formula on https://www.mide.com/pages/air-pressure-at-altitude-calculator
        
        If basicaltitudebit = 1 Then
           
            ' Barometric altitude is c1*((p/101.325)^c2 - 1) with c1 = (T + 273.15)/-0.0065; at 15
            ' degrees and 89.875 kPa, c1 = -44330.77 and the result is about 1000 m, while 101.325
            ' kPa gives 0.
            c2 = 0.1902632
            c1 = (temperature + 273.15) / (-0.0065)
            ' The baseline from the first tick is subtracted, so the label shows height relative
            ' to where live reading started, to one decimal.
            altitude = Math.Round(c1 * (((pressure / 101.325) ^ c2) - 1), 2) - basicaltitude
            Label_ALT.Text = altitude.ToString("F1")
            System.Windows.Forms.Application.DoEvents()
        End If
        ' The =1 block is tested first, so on the first tick only the baseline is stored and the
        ' altitude label first changes on the second tick.
        If basicaltitudebit = 0 Then

            c2 = 0.1902632
            c1 = (temperature + 273.15) / (-0.0065)
            altitude = Math.Round(c1 * (((pressure / 101.325) ^ c2) - 1), 2)
            ' The baseline is kept until basicaltitudebit is cleared elsewhere; resetting it to 0
            ' makes the next tick take a new reference.
            basicaltitude = altitude
            basicaltitudebit = 1
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Disposes the form's components container only when called from Dispose and not from
    ''' finalization.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Dispose runs in Finally, so the form is released even if a component throws
            ' while being disposed.
            MyBase.Dispose(disposing)
        End Try
    End Sub


End Class
End Namespace
