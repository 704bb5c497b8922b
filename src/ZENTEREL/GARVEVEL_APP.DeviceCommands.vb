' Runs the recorder's USB HID commands (set-up time, settings readback, memory download and
' format, live mode, accelerometer calibration readings) and loads saved flight files into the
' data table. Each command writes a byte into BufferOut(1), logs it to sw as an "S:" line, sends
' it with hidWriteEx, then blocks in WaitForData or WaitForDataShort until DataReceived turns True
' and the reply sits in usbinbuffer as text. BufferOut, DataReceived, usbinbuffer, fail_pos and
' ProgressBar_Main are shared by every command, so only one command sequence can run at a time.
' Every device command first checks that neither Button_USB nor Button_VEGA9 is painted Brown, and
' Vega8Disconnected paints Button_VEGA9 Brown on a bad reply. Files written by DownloadMemory
' start with "'" comment lines and end with the end-of-record marker, which is exactly what
' OpenFile skips and stops on.
Imports VB = Microsoft.VisualBasic
Imports System.Threading
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.IO.Ports
Imports System.Data
Imports System.Data.OleDb
Imports System.Math
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting

Namespace ZENTEREL
Partial Public Class GARVEVEL_APP
    Inherits System.Windows.Forms.Form

    'INTERNAL VARIABLES---------------------------------------------

    Public Sub ClearStatus()
        ' Resets the status line and hides the progress bar at the start of each command, so
        ' leftover text from an earlier run is not shown.
        Label_Status1.Text = ""
        ProgressBar_Main.Visible = False
    End Sub

    ''' <summary>
    ''' Puts the device into setup mode, then sends the set-up time as a single byte; each step must
    ''' get its expected reply or the device is marked disconnected with fail_pos 1500 or 1501.
    ''' </summary>
    Public Sub ApplySettings()
        ClearStatus()
        ' A Brown button colour is the connection flag: the command stops here without touching
        ' the device.
        If Button_USB.BackColor = Color.Brown Then
            Label_Status1.Text = "USB IS NOT CONNECTED"
            RadioButton_Main.Checked = True
            Return
        End If
        If Button_VEGA9.BackColor = Color.Brown Then
            Label_Status1.Text = "ZENTEREL IS NOT CONNECTED"
            ProgressBar_Main.Visible = False
            RadioButton_Main.Checked = True
            Return
        End If
        ' An empty box stops the command before Integer.Parse, which would throw on an empty
        ' string.
        If TextBox_SetupTime.Text = "" Then
            Label_Status1.Text = "NO SETUP TIME"
            Return
        End If
        ' NumberStyles.Any also accepts signs, spaces and group separators, but text that is not a
        ' number still throws here.
        SetupTime = Integer.Parse(TextBox_SetupTime.Text, Globalization.NumberStyles.Any)
        ' A zero in the box is sent as 255; ReadSettings shows any readback above 100 as "0", so
        ' writing that value back sends 255.
        If SetupTime = 0 Then
            SetupTime = 255
        End If

        ' The bar runs 0 to 12 but is only stepped once, to 2, before it jumps to 12 at the end.
        ProgressBar_Main.Minimum = 0
        ProgressBar_Main.Maximum = 12
        ProgressBar_Main.Value = 1
        ProgressBar_Main.Visible = True

        ' Clears any stale flag so the first WaitForData waits for the reply to this command and
        ' not an earlier one.
        DataReceived = False
        Label_Status1.Text = "SET-UP TIME"

        ' Byte 0 stays 0 in every command and byte 1 carries the command; hidWriteEx is handed
        ' BufferOut(0) as the start of the buffer.
        BufferOut(0) = 0
        BufferOut(1) = 150 '0x96 SETUP MODE
        ' Every sent byte is logged to sw before it goes out, so the log shows the last command
        ' even if no reply comes back.
        sw.WriteLine("S:" & BufferOut(1).ToString & vbCrLf)
        HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        sleep(10)
        ' Returns only after a reply has arrived; WaitForData pumps window messages while it
        ' waits, so the form keeps repainting.
        WaitForData()
        ' Any reply other than "252" is treated as a failed switch into setup mode, and the second
        ' byte is never sent.
        If usbinbuffer <> "252" Then 'setup mode OK
            fail_pos = 1500
            Vega8Disconnected()
            Return
        End If
        'set up time
        BufferOut(0) = 0
        ' Only the low 8 bits are sent: 300 And 255 gives 44, and the 0-to-255 mapping above makes
        ' 0 come out as 255.
        BufferOut(1) = CByte(SetupTime And 255)
        sw.WriteLine("S:" & BufferOut(1).ToString & vbCrLf)
        HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        sleep(1)
        WaitForData()
        ' The set-up time write must be answered with "2"; anything else marks the device
        ' disconnected.
        If usbinbuffer <> "2" Then 'setup time OK
            fail_pos = 1501
            Vega8Disconnected()
            Return
        End If
        ProgressBarIncrease()
        ' Eleven sleep(1) calls of two 10 ms waits each give roughly 220 ms before the "SETTINGS
        ' UPDATED" text appears.
        For s = 0 To 10
            sleep(1)
        Next
        Label_Status1.Text = "SETTINGS UPDATED"
        ProgressBar_Main.Value = 12

        ' Eleven sleep(10) calls of eleven 10 ms waits each keep the success message visible for
        ' about 1.2 s before the status is cleared.
        For s = 0 To 10
            sleep(10)
        Next
        '-------------------------------------
        Label_Status1.Text = ""
        ProgressBar_Main.Visible = False
        ProgressBar_Main.Value = 0
        RadioButton_Main.Checked = True
    End Sub

    ''' <summary>
    ''' Switches the device mode, asks for the stored set-up time and writes the reply into
    ''' TextBox_SetupTime; unlike ApplySettings, no reply is checked against an expected value.
    ''' </summary>
    Public Sub ReadSettings()
        ClearStatus()
        ' The bar is set to 0..25 but only stepped twice before being forced to 25 at the end.
        ProgressBar_Main.Minimum = 0
        ProgressBar_Main.Maximum = 25
        ProgressBar_Main.Value = 0
        ProgressBar_Main.Visible = True
        ' The progress bar is already visible here, so each early return hides it again.
        If Button_USB.BackColor = Color.Brown Then
            Label_Status1.Text = "USB IS NOT CONNECTED"
            ProgressBar_Main.Visible = False
            RadioButton_Main.Checked = True
            Return
        End If
        If Button_VEGA9.BackColor = Color.Brown Then
            Label_Status1.Text = "ZENTEREL IS NOT CONNECTED"
            ProgressBar_Main.Visible = False
            RadioButton_Main.Checked = True
            Return
        End If
        Label_Status1.Text = "SEND READ COMMAND"

        sleep(10)
        BufferOut(0) = 0
        ' The reply to the mode switch is awaited only to keep command and reply in step; its
        ' content is not used.
        BufferOut(1) = 149 '0x95 SWITCH TO MODE
        sw.WriteLine("S:" & BufferOut(1).ToString & vbCrLf)
        HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        sleep(1)
        WaitForData()
        ProgressBarIncrease()
        sleep(1)

        Label_Status1.Text = "SET-UP TIME"
        sleep(10)
        BufferOut(0) = 0
        BufferOut(1) = 100 '0x64 SET-UP TIME PAR
        sw.WriteLine("S:" & BufferOut(1).ToString & vbCrLf)
        HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        sleep(1)
        WaitForData()
        ' The reply text is kept as a string; Integer.Parse below throws if it is not a whole
        ' number.
        readsetuptime = usbinbuffer
        ProgressBarIncrease()
        sleep(1)
        Label_Status1.Text = "DONE"
        ProgressBar_Main.Value = 25
        ' Readbacks up to 100 are shown as they are; anything larger is shown as "0", e.g. "120"
        ' becomes "0" and "45" stays "45".
        If Integer.Parse(readsetuptime) <= 100 Then
            TextBox_SetupTime.Text = readsetuptime
        Else
            TextBox_SetupTime.Text = "0"
        End If

        ' Holds "DONE" on screen for about 1.2 s before resetting the status controls.
        For s = 0 To 10
            sleep(10)
        Next
        '----------------------------
        Label_Status1.Text = ""
        ProgressBar_Main.Visible = False
        ProgressBar_Main.Value = 0
        RadioButton_Main.Checked = True
    End Sub

    ''' <summary>
    ''' Loads a flight text file into dt_flight and TextBox_Data, computing altitude for each data
    ''' line and rebuilding each line as semicolon-separated text.
    ''' </summary>
    Public Sub OpenFile()
        If TextBox_Data.Text <> "" Then
            ' vbExclamation has only an OK button, so the load is always abandoned while the text
            ' box holds data.
            If MsgBox("TEXT BOX IS NOT EMPTY" & vbCrLf & "FIRST RESET THE APPLICATION" & vbCrLf & "BY CLICKING <RESET ALL>", vbExclamation, "ATTENTION") = vbOK Then
                Exit Sub
            End If
        End If

        ' The dialog opens in the "DATA FILES" folder under the current working directory, the
        ' same folder DownloadMemory saves into.
        OpenFileDialog1.Title = "Please Select a File"
        OpenFileDialog1.InitialDirectory = Directory.GetCurrentDirectory & "\DATA FILES"
        OpenFileDialog1.Filter = "TXT Files (*.txt*)|*.txt"
        Button_PLOT.Enabled = False
        ' Declared outside the Try so the Finally block can close the reader whichever way the Try
        ' exits, including the empty-file Exit Sub.
        Dim txtFile As StreamReader = Nothing
        Try
            If OpenFileDialog1.ShowDialog = DialogResult.OK Then
                txtFile = New StreamReader(OpenFileDialog1.FileName)
                ' Reads the whole file a second time just to count lines; the count sets the
                ' progress bar range, one step per line read.
                linecount = File.ReadAllLines(OpenFileDialog1.FileName).Length
                If linecount = 0 Then
                    MsgBox("FILE IS EMPTY",, "ERROR")
                    Button_PLOT.Enabled = True
                    Exit Sub
                End If

                ' Progress steps are capped at Maximum by ProgressBarIncrease, so reading fewer
                ' lines than linecount simply leaves the bar short.
                ProgressBar_Main.Maximum = linecount
                ProgressBar_Main.Value = 0
                ProgressBar_Main.Visible = True
                Label_Status1.Text = "READING FILE"

                ' Rows from any earlier load are removed so the table holds only this file.
                dt_flight.Clear()
                OpenString = ""
                ReDim tempstr(0)
                ' r is one past the next free tempstr slot; each data line grows the array to r+1
                ' elements, and the unused last slot joins as an empty string.
                r = 1

                Do
                    ' NUL characters are removed and spaces trimmed, so padded lines from a memory
                    ' dump still compare equal to the end marker.
                    line = txtFile.ReadLine().Trim().Replace(ChrW(0), "")
                    ' Pumping messages per line keeps the form responsive and lets the progress
                    ' bar repaint during long files.
                    My.Application.DoEvents()
                    ProgressBarIncrease()
                    ' Blank lines and lines starting with an apostrophe are skipped, which drops
                    ' the header block and log comments written by DownloadMemory.
                    If (Strings.Left(line, 1) <> "'" And line <> "") Then
                        ' A data line needs at least seven fields: CH_RAW(0) to CH_RAW(6) are all
                        ' read, and fewer raises an exception caught below.
                        CH_RAW = line.Split(StringSeparators, StringSplitOptions.None)
                        ComputeMPL3115A2()
                        ' Pressure and temperature (fields 2 and 3) go into two column pairs each,
                        ' the computed altitude follows, and the remaining numeric columns are
                        ' filled with 0.
                        dt_flight.Rows.Add(CH_RAW(0), CH_RAW(1), CH_RAW(2), CH_RAW(3),
                                         CH_RAW(2), CH_RAW(3),
                                         altitude, 0, 0, 0, 0, 0,
                                         CH_RAW(4), CH_RAW(5), CH_RAW(6),
                                         0, 0, 0)
                        ' Preserve keeps the lines already built while the array grows by one for
                        ' each accepted data line.
                        ReDim Preserve tempstr(r)
                        ' Each rebuilt line has the altitude inserted after field 3 and ends with
                        ' ";" plus CRLF, e.g. "a;b;101325;15" plus fields 4 to 6 gives
                        ' "a;b;101325;15;0;...".
                        tempstr(r - 1) = CH_RAW(0) & ";" & CH_RAW(1) & ";" & CH_RAW(2) & ";" & CH_RAW(3) & ";" & altitude.ToString & ";" & CH_RAW(4) & ";" & CH_RAW(5) & ";" & CH_RAW(6) & ";" & vbCrLf
                        r = r + 1
                    End If
                Loop Until line = "'===END OF RECORD===" Or txtFile.EndOfStream
                ' Joining once at the end avoids re-concatenating an ever-growing string for every
                ' line.
                OpenString = String.Join("", tempstr)

                Label_Status1.Text = "END READ FILE"
                For s = 0 To 10
                    sleep(1)
                Next
                ' The text box is filled only after the whole file is parsed, so a failure
                ' part-way leaves it unchanged but dt_flight partly filled.
                TextBox_Data.Text = OpenString
                Label_Status1.Text = ""
                ProgressBar_Main.Visible = False
                ProgressBar_Main.Value = 0
                RadioButton_Main.Checked = True
                Button_PLOT.Enabled = True

            End If

        Catch ex As Exception
            ' Parse errors from ComputeMPL3115A2 and short lines land here as well as file access
            ' errors, and the message shows the exception text.
            MsgBox("CAN NOT OPEN THE FILE." & vbCrLf & ex.Message,, "ERROR")
        Finally
            ' Closes the reader on every exit from the Try, including the empty-file return.
            If txtFile IsNot Nothing Then txtFile.Close()
        End Try
        ' Re-enables plotting on both the success and exception paths; the empty-file path does it
        ' before exiting.
        Button_PLOT.Enabled = True
    End Sub

    ''' <summary>
    ''' Computes altitude in metres from pressure in CH_RAW(2) and temperature in CH_RAW(3) with the
    ''' international barometric formula, taking 101325 Pa as sea level.
    ''' </summary>
    Public Sub ComputeMPL3115A2()
        'COMPUTE MPL3115A2
        If Double.Parse(CH_RAW(3)) = 0 Or Integer.Parse(CH_RAW(2)) = 0 Then
            ' A zero pressure or temperature reading yields altitude 0 instead of a formula
            ' result.
            pressure = 0
            temperature = 0
            altitude = 0
        Else
            'ALTITUDE
            c2 = 0.1902632 '1/5.255
            ' c1 is the temperature in kelvin divided by the standard lapse rate of -0.0065 K/m;
            ' at 15 degrees it is 288.15 / -0.0065, about -44330.8.
            c1 = (Double.Parse(CH_RAW(3)) + 273.15) / (-0.0065)
            ' Example: at 15 degrees and 89875 Pa the ratio is about 0.88699, raised to c2 gives
            ' about 0.97744, minus 1 is -0.02256, times c1 gives about 1000.1 m; at 101325 Pa the
            ' result is 0.
            altitude = Math.Round(c1 * (Math.Pow(Double.Parse(CH_RAW(2)) / 101325, c2) - 1), 2)
        End If
    End Sub

    ''' <summary>
    ''' Blocks until DataReceived is True, pumping messages and pausing about 20 ms per pass, then
    ''' clears the flag so the next wait needs a new reply.
    ''' </summary>
    Public Sub WaitForData()
        ' There is no timeout: the loop runs until DataReceived becomes True, so the form stays
        ' responsive only through the DoEvents calls.
        While DataReceived = False
            Application.DoEvents()
            sleep(1)
        End While
        ' Clearing here consumes the reply, so two waits in a row each need their own incoming
        ' data.
        DataReceived = False
    End Sub

    ''' <summary>
    ''' Same wait as WaitForData but with about 2 ms per pass, used in the download loops where one
    ''' reply follows another quickly.
    ''' </summary>
    Public Sub WaitForDataShort()
        While DataReceived = False
            Application.DoEvents()
            sleepShort(1)
        End While
        DataReceived = False
    End Sub

    ''' <summary>
    ''' Waits in 10 ms slices while pumping messages; the loop runs time+1 times, so sleep(1) is
    ''' about 20 ms and sleep(10) about 110 ms.
    ''' </summary>
    Public Sub sleep(ByVal time As Integer)
        For i = 0 To time
            My.Application.DoEvents()
            System.Threading.Thread.Sleep(10)
        Next
    End Sub

    ''' <summary>
    ''' Same as sleep but with 1 ms slices, so sleepShort(1) is about 2 ms plus message handling.
    ''' </summary>
    Public Sub sleepShort(ByVal time As Integer)
        For i = 0 To time
            My.Application.DoEvents()
            System.Threading.Thread.Sleep(1)
        Next
    End Sub

    ''' <summary>
    ''' Puts the device into download mode, reads records one reply at a time into memorydump after
    ''' a comment header, then asks for a file name and saves the text.
    ''' </summary>
    Public Sub DownloadMemory()
        ClearStatus()
        If Button_USB.BackColor = Color.Brown Then
            Label_Status1.Text = "USB IS NOT CONNECTED"
            RadioButton_Main.Checked = True
            Return
        End If
        If Button_VEGA9.BackColor = Color.Brown Then
            Label_Status1.Text = "ZENTEREL IS NOT CONNECTED"
            ProgressBar_Main.Visible = False
            RadioButton_Main.Checked = True
            Return
        End If
        Label_Status1.Text = "DOWNLOAD MEMORY"

        ' 16400 is only a starting range; it is replaced once the device reports how much it
        ' holds.
        ProgressBar_Main.Minimum = 0
        ProgressBar_Main.Maximum = 16400
        ProgressBar_Main.Value = 0
        ProgressBar_Main.Visible = True

        ' Every header line starts with an apostrophe so OpenFile skips it when the saved file is
        ' loaded again.
        memorydump = ""
        memorydump = memorydump & "'*******************************************************************************" & vbCrLf
        memorydump = memorydump & "'*******************************************************************************" & vbCrLf
        memorydump = memorydump & "'**                                                                           **" & vbCrLf
        memorydump = memorydump & "'**    GARVEVEL APP - ZENTEREL (MINI FLIGHT RECORDER)                             **" & vbCrLf
        memorydump = memorydump & "'**    Copyright (C) <2019>  <JORDAN WESTLEY>                                 **" & vbCrLf
        memorydump = memorydump & "'**                                                                           **" & vbCrLf
        memorydump = memorydump & "'**    !!! FREE FOR NONPROFIT USE ONLY !!!                                    **" & vbCrLf
        memorydump = memorydump & "'**    !!! COMMERCIAL USAGE IS STRICTLY PROHIBITED !!!                        **" & vbCrLf
        memorydump = memorydump & "'**    !!! WITHOUT THE EXPRESS CONSENT OF THE AUTHOR !!!                      **" & vbCrLf
        memorydump = memorydump & "'**                                                                           **" & vbCrLf
        memorydump = memorydump & "'**    This software and hardware are free: you can redistribute them and/or  **" & vbCrLf
        memorydump = memorydump & "'**    modify them under the terms of the GNU General Public License as       **" & vbCrLf
        memorydump = memorydump & "'**    published by the Free Software Foundation, either version 3 of the     **" & vbCrLf
        memorydump = memorydump & "'**    License, or (at your option) any later version.                        **" & vbCrLf
        memorydump = memorydump & "'**                                                                           **" & vbCrLf
        memorydump = memorydump & "'**    This program and hardware are distributed in the hope that they will   **" & vbCrLf
        memorydump = memorydump & "'**    be useful, but WITHOUT ANY WARRANTY; without even the implied warranty **" & vbCrLf
        memorydump = memorydump & "'**    of MERCHANTABILITY or FITNESS FOR A PARTICULAR PURPOSE. See the        **" & vbCrLf
        memorydump = memorydump & "'**    GNU General Public License for more details.                           **" & vbCrLf
        memorydump = memorydump & "'**                                                                           **" & vbCrLf
        memorydump = memorydump & "'**    You should have received a copy of the GNU General Public License      **" & vbCrLf
        memorydump = memorydump & "'**    along with this program.  If not, see < http://www.gnu.org/licenses/ > **" & vbCrLf
        memorydump = memorydump & "'**                                                                           **" & vbCrLf
        memorydump = memorydump & "'** JORDAN WESTLEY                                                            **" & vbCrLf
        memorydump = memorydump & "'** jw@mail.example                                                           **" & vbCrLf
        memorydump = memorydump & "'** www.flyer.example                                                         **" & vbCrLf
        memorydump = memorydump & "'** www.blog.flyer.example                                                    **" & vbCrLf
        memorydump = memorydump & "'**                                                                           **" & vbCrLf
        memorydump = memorydump & "'*******************************************************************************" & vbCrLf
        memorydump = memorydump & "'*******************************************************************************" & vbCrLf
        memorydump = memorydump & "'**                                                                           **" & vbCrLf
        memorydump = memorydump & "'**                                                                           **" & vbCrLf
        memorydump = memorydump & "'**                                                                           **" & vbCrLf
        memorydump = memorydump & "'**                                                                           **" & vbCrLf
        memorydump = memorydump & "'*******************************************************************************" & vbCrLf
        memorydump = memorydump & "'*******************************************************************************" & vbCrLf
        ' Clears any stale reply flag before the first command of the download.
        DataReceived = False
        'download config--------------------------------------------
        BufferOut(0) = 0
        BufferOut(1) = 7 '0x07 INIT DOWNLOAD MODE
        sw.WriteLine("S:" & BufferOut(1).ToString & vbCrLf)
        HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        sleep(1)
        WaitForData()
        ' The reply is parsed as a count: 100 gives a range of 2*100+67 = 267, and this Maximum
        ' also bounds the second read loop.
        ProgressBar_Main.Maximum = (2 * Integer.Parse(usbinbuffer)) + 67 '64 + 3
        Application.DoEvents()
        '------------------------------- 64 RECORDS
        BufferOut(0) = 0
        ' The reply to this first read request is awaited but not added to memorydump.
        BufferOut(1) = 254 '0xFE READ A RECORD
        sw.WriteLine("S:" & BufferOut(1).ToString & vbCrLf)
        HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        sleep(1)
        WaitForData()
        '-------------------------------
        forced = 0
        ' memory_dl_active selects the command per record: 254 while it is 2, 255 otherwise, and 0
        ' once the download has finished.
        memory_dl_active = 1
        ' z counts records across both loops and drives the status text and the ten-step progress
        ' updates.
        Dim z As Integer = 0
        Button_ReadStop.Enabled = True
        Button_ReadStop.Select()
        ' A first batch of 37 reads (0 to 36) runs before the loop bounded by the reported count.
        For j = 0 To 36
            BufferOut(0) = 0
            If memory_dl_active = 2 Then
                BufferOut(1) = 254 '0xFE READ A RECORD
            Else
                BufferOut(1) = 255 '0xFF READ A STOP A RECORD DATA FOLLOWS
            End If
            '----------------------------
            sw.WriteLine("S:" & BufferOut(1).ToString & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
            ' The short wait keeps the per-record round trip near 2 ms of idle time instead of
            ' about 20 ms.
            WaitForDataShort()
            ' Trimming and removing NULs lets a padded reply still match the end marker, which is
            ' also kept in the dump so OpenFile can stop on it.
            If usbinbuffer.Trim().Replace(ChrW(0), "") = "'===END OF RECORD===" Then
                memorydump = memorydump & usbinbuffer & vbCrLf
                memory_dl_active = 0
                Button_ReadStop.Enabled = False
                sleep(10)
                ' Setting forced here also makes the second loop run one request before it sees
                ' the marker again and exits.
                forced = 1
                Exit For
            End If
            memorydump = memorydump & usbinbuffer & vbCrLf
            ' Status and progress are updated on every tenth record (z = 0, 10, 20...), each time
            ' advancing the bar by 10.
            If (z Mod 10 = 0) Then
                Label_Status1.Text = "DOWNLOAD " & z.ToString & "/" & ProgressBar_Main.Maximum.ToString
                ProgressBarIncrease10()
            End If
            z = z + 1
        Next
        ' Runs Maximum+1 requests at most, e.g. 268 for a range of 267, stopping early on the end
        ' marker.
        For j = 0 To ProgressBar_Main.Maximum
            BufferOut(0) = 0
            If memory_dl_active = 2 Then
                BufferOut(1) = 254 '0xFE READ A RECORD
            Else
                BufferOut(1) = 255 '0xFF READ A STOP A RECORD DATA FOLLOWS
            End If
            '----------------------------
            sw.WriteLine("S:" & BufferOut(1).ToString & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
            WaitForDataShort()
            If usbinbuffer.Trim().Replace(ChrW(0), "") = "'===END OF RECORD===" Then
                memorydump = memorydump & usbinbuffer & vbCrLf
                memory_dl_active = 0
                Button_ReadStop.Enabled = False
                sleep(10)
                forced = 1
                Exit For
            End If
            memorydump = memorydump & usbinbuffer & vbCrLf
            If (z Mod 10 = 0) Then
                Label_Status1.Text = "DOWNLOAD " & z.ToString & "/" & ProgressBar_Main.Maximum.ToString
                ProgressBarIncrease10()
            End If
            z = z + 1
        Next
        '----------------------
        If forced = 0 Then
            ' If the marker never arrived, one more record is read and the marker is appended by
            ' hand, so the saved file always ends with it.
            BufferOut(0) = 0
            BufferOut(1) = 254 '0xFE READ A RECORD
            sw.WriteLine("S:" & BufferOut(1).ToString & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
            WaitForDataShort()
            ' This path appends the marker without a trailing CRLF, unlike the device-sent marker
            ' above.
            memorydump = memorydump & usbinbuffer & vbCrLf & "'===END OF RECORD==="
            memory_dl_active = 0
            Button_ReadStop.Enabled = False
        End If
        '---------------------------
        Label_Status1.Text = "DOWNLOAD DONE"
        For s = 0 To 10
            sleep(1)
        Next
        '-------------------------------------------
        saveFileDialog1.InitialDirectory = Directory.GetCurrentDirectory & "\DATA FILES"
        ' Saves into the same "DATA FILES" folder that OpenFile starts in.
        saveFileDialog1.Filter = "TXT Files (*.txt*)|*.txt"
        ' WriteAllText with append False replaces any existing file of that name; cancelling the
        ' dialog discards the downloaded text.
        If saveFileDialog1.ShowDialog = DialogResult.OK Then
            My.Computer.FileSystem.WriteAllText(saveFileDialog1.FileName, memorydump, False)
        Else
            Label_Status1.Text = ""
            ProgressBar_Main.Visible = False
            RadioButton_Main.Checked = True
            Exit Sub
        End If
        ' After saving, Explorer is opened on the folder that holds the new file.
        path = System.IO.Path.GetDirectoryName(saveFileDialog1.FileName)
        If MsgBox("FILE SAVED", vbExclamation, "MESSAGE") = vbOK Then
            Process.Start("explorer.exe", path)
            Label_Status1.Text = ""
            ProgressBar_Main.Visible = False
            RadioButton_Main.Checked = True
        Else
            Label_Status1.Text = ""
            ProgressBar_Main.Visible = False
            RadioButton_Main.Checked = True
        End If
        '--------------------------
    End Sub

    ''' <summary>
    ''' Asks for confirmation, sends the erase command and waits for the reply while a timer
    ''' advances the progress bar.
    ''' </summary>
    Public Sub FormatMemory()
        ClearStatus()
        If Button_USB.BackColor = Color.Brown Then
            Label_Status1.Text = "USB IS NOT CONNECTED"
            RadioButton_Main.Checked = True
            Return
        End If
        If Button_VEGA9.BackColor = Color.Brown Then
            Label_Status1.Text = "ZENTEREL IS NOT CONNECTED"
            ProgressBar_Main.Visible = False
            RadioButton_Main.Checked = True
            Return
        End If
        ' Only Cancel aborts; the OK answer goes on to erase the device memory.
        If MsgBox("FORMAT MEMORY - ARE YOU SURE", +vbOKCancel + vbCritical + vbQuestion, "ATTENTION") = vbCancel Then
            Label_Status1.Text = ""
            RadioButton_Main.Checked = True
            Return
        End If

        Label_Status1.Text = "FORMATTING MEMORY"
        'ProgressBar_Main
        ProgressBar_Main.Minimum = 0
        ' With Timer1 stepping once per 100 ms, a range of 160 fills in about 16 s and then stays
        ' full until the reply arrives.
        ProgressBar_Main.Maximum = 160
        ProgressBar_Main.Value = 0
        ProgressBar_Main.Visible = True

        ' Timer ticks run during WaitForData because that loop pumps messages, so the bar moves
        ' while the erase is in progress.
        Timer1.Interval = 100
        Timer1.Start()

        sleep(1)
        BufferOut(0) = 0
        BufferOut(1) = 3 '0x03 FORMAT MEMORY - ERASE MEMORY
        ' Cleared just before sending so only the erase reply ends the wait.
        DataReceived = False
        sw.WriteLine("S:" & BufferOut(1).ToString & vbCrLf)
        HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        sleep(1)
        WaitForData()
        ' Any reply other than "6" marks the device disconnected and stops the timer before
        ' returning.
        If usbinbuffer <> "6" Then
            Vega8Disconnected()
            Timer1.Stop()
            RadioButton_Main.Checked = True
            ProgressBar_Main.Visible = False
            Return
        End If
        ' The timer must be stopped on both paths, or it would keep stepping a hidden bar.
        Timer1.Stop()
        ProgressBar_Main.Visible = False
        '----------------
        Label_Status1.Text = "FORMAT DONE"
        For s = 0 To 10
            sleep(10)
        Next
        Label_Status1.Text = ""
        RadioButton_Main.Checked = True
    End Sub

    ''' <summary>
    ''' Marks the device as not connected by painting Button_VEGA9 Brown, which every command checks
    ''' before it talks to the device.
    ''' </summary>
    Public Sub Vega8Disconnected()
        ' Until something else recolours this button, every device command returns at its
        ' connection check.
        Button_VEGA9.BackColor = Color.Brown
        Button_VEGA9.Text = "ZENTEREL IS NOT CONNECTED"
        ProgressBar_Main.Visible = False
        Label_Status1.Text = "CONNECTION FAIL " & fail_pos.ToString
        ' The log line starts with an apostrophe, in the same style as the comment lines OpenFile
        ' skips.
        sw.WriteLine("'ZENTEREL DISCONNECTED FAIL POSITION: " & fail_pos.ToString & vbCrLf)
    End Sub

    ''' <summary>
    ''' Adds one step unless the bar is already full, so callers can step past their planned count
    ''' without an out-of-range error.
    ''' </summary>
    Public Sub ProgressBarIncrease()
        If ProgressBar_Main.Value < ProgressBar_Main.Maximum Then
            ProgressBar_Main.Value = ProgressBar_Main.Value + 1
        End If
    End Sub

    ''' <summary>
    ''' Adds 10 only while at least 11 steps remain: with Maximum 267, a value of 256 becomes 266,
    ''' but 257 is left as it is.
    ''' </summary>
    Public Sub ProgressBarIncrease10()
        If ProgressBar_Main.Value < ProgressBar_Main.Maximum - 10 Then
            ProgressBar_Main.Value = ProgressBar_Main.Value + 10
        End If
    End Sub

    ''' <summary>
    ''' Searches the installed image encoders for the one whose FormatID equals the format's Guid.
    ''' </summary>
    Private Shared Function GetEncoderInfo(ByVal format As Imaging.ImageFormat) As Imaging.ImageCodecInfo
        Dim j As Integer
        Dim encoders() As Imaging.ImageCodecInfo
        ' The encoder list is fetched on every call, not cached.
        encoders = Imaging.ImageCodecInfo.GetImageEncoders()

        For j = 0 To encoders.Length - 1
            If encoders(j).FormatID = format.Guid Then
                Return encoders(j)
            End If
        Next j
        ' Nothing is returned when no installed encoder matches the format.
        Return Nothing

    End Function

    ''' <summary>
    ''' Fires every Timer1.Interval while the timer runs; FormatMemory uses it to move the bar
    ''' during the erase wait.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ProgressBarIncrease()
    End Sub

    ''' <summary>
    ''' Toggles live mode using the button text as the state: "START" begins the sequence and starts
    ''' Timer3, any other text ends it.
    ''' </summary>
    Private Sub Button_LIVE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_LIVE.Click

        ' The caption is switched to "STOP" before the start commands are sent, so a second click
        ' during start-up takes the stop branch.
        If Button_LIVE.Text = "START" Then
            If Button_USB.BackColor = Color.Brown Then
                Label_Status1.Text = "USB IS NOT CONNECTED"
                RadioButton_Main.Checked = True
                Return
            End If
            If Button_VEGA9.BackColor = Color.Brown Then
                Label_Status1.Text = "ZENTEREL IS NOT CONNECTED"
                ProgressBar_Main.Visible = False
                RadioButton_Main.Checked = True
                Return
            End If
            Button_LIVE.Text = "STOP"
            Label_Status1.Text = "REAL TIME MODE"
            ' Clears a stale reply so the first wait below matches the mode-switch reply.
            DataReceived = False
            sleep(2)
            Application.DoEvents()
            BufferOut(0) = 0
            BufferOut(1) = 149 '0x95 SWITCH TO MODE
            sw.WriteLine("S:" & BufferOut(1).ToString() & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
            sleep(1)
            WaitForData()
            BufferOut(0) = 0
            BufferOut(1) = 79 '0x4F GET ALL REALTIME DATA COMMAND
            sw.WriteLine("S:" & BufferOut(1).ToString & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
            sleep(1)
            WaitForData()
            'INIT START
            basicaltitudebit = 0
            ' The baseline altitude and its flag are reset before live data begins, so live
            ' readings start from a fresh baseline.
            basicaltitude = 0
            BufferOut(0) = 0
            ' Sent after the real-time request, and its reply is awaited before Timer3 starts.
            BufferOut(1) = 60
            sw.WriteLine("S:" & BufferOut(1).ToString() & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
            sleep(1)
            WaitForData()
            sleep(1)
            ' Timer3 starts only after all three start-up replies have arrived.
            Timer3.Start()
        Else

            ' Stopping Timer3 first keeps its ticks from firing during the stop command's wait,
            ' which pumps messages.
            Timer3.Stop()
            BufferOut(0) = 0
            BufferOut(1) = 99 '0x63 STOP ALL REALTIME DATA COMMAND
            sw.WriteLine("S:" & BufferOut(1).ToString & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
            sleep(1)
            WaitForData()
            Button_LIVE.Text = "START"
            Label_Status1.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Reads four accelerometer values for one axis, at 0, 90, 180 and 270, and writes each reply
    ''' into its text box.
    ''' </summary>
    Private Sub Button_Read_ACC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Read_ACC.Click
        If Button_USB.BackColor = Color.Brown Then
            Label_Status1.Text = "USB IS NOT CONNECTED"
            RadioButton_Main.Checked = True
            Return
        End If
        If Button_VEGA9.BackColor = Color.Brown Then
            Label_Status1.Text = "ZENTEREL IS NOT CONNECTED"
            ProgressBar_Main.Visible = False
            RadioButton_Main.Checked = True
            Return
        End If
        ' At least one axis must be ticked; when several are ticked, X wins over Y and Y over Z.
        If CheckBox_X.Checked = False And CheckBox_Y.Checked = False And CheckBox_Z.Checked = False Then
            Label_Status1.Text = "SELECT AXIS"
            Exit Sub
        End If
        ' Five progress steps: one after the switch command and one after each of the four
        ' readings.
        ProgressBar_Main.Minimum = 0
        ProgressBar_Main.Maximum = 5
        ProgressBar_Main.Value = 0
        ProgressBar_Main.Visible = True
        Label_Status1.Text = "SEND READ COMMAND"
        '============== SWITCH COMMAND
        sleep(1)
        ' The mode switch goes out first and its reply is awaited but not used.
        BufferOut(0) = 0
        BufferOut(1) = 149 '0x95 SEND SWITCH COMMAND
        sw.WriteLine("S:" & BufferOut(1).ToString() & vbCrLf)
        HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        sleep(1)
        WaitForData()
        '================ 0
        ProgressBarIncrease()
        ' Within an axis each angle adds 2 to the command byte, and each axis is 8 above the
        ' previous one at the same angle.
        BufferOut(0) = 0
        ' The same X-then-Y-then-Z test is repeated for every angle, so all four readings always
        ' come from the same axis.
        If CheckBox_X.Checked = True Then
            Label_Status1.Text = "X-axis 0"
            BufferOut(1) = 125 '0x7D GET X-AXIS ACCELEROMETER 0
        ElseIf CheckBox_Y.Checked = True Then
            Label_Status1.Text = "Y-axis 0"
            BufferOut(1) = 133 '0x85 GET Y-AXIS ACCELEROMETER 0
        Else
            Label_Status1.Text = "Z-axis 0"
            BufferOut(1) = 141 '0x8D GET Z-AXIS ACCELEROMETER 0
        End If
        sw.WriteLine("S:" & BufferOut(1).ToString() & vbCrLf)
        HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        sleep(1)
        WaitForData()
        ' The reply text is shown unchanged, with no parsing or range check.
        TextBox_0.Text = usbinbuffer
        '================ 90
        ProgressBarIncrease()
        ' Each reading follows the same send, wait and display steps, so one stale reply would
        ' shift the values shown into later boxes.
        BufferOut(0) = 0
        If CheckBox_X.Checked = True Then
            Label_Status1.Text = "X-axis 90"
            BufferOut(1) = 127 '0x7F GET X-AXIS ACCELEROMETER 90
        ElseIf CheckBox_Y.Checked = True Then
            Label_Status1.Text = "Y-axis 90"
            BufferOut(1) = 135 '0x87 GET Y-AXIS ACCELEROMETER 90
        Else
            Label_Status1.Text = "Z-axis 90"
            BufferOut(1) = 143 '0x8F GET Z-AXIS ACCELEROMETER 90
        End If
        sw.WriteLine("S:" & BufferOut(1).ToString() & vbCrLf)
        HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        sleep(1)
        WaitForData()
        TextBox_90.Text = usbinbuffer
        '================ 180
        ProgressBarIncrease()
        BufferOut(0) = 0
        If CheckBox_X.Checked = True Then
            Label_Status1.Text = "X-axis 180"
            BufferOut(1) = 129 '0x81 GET X-AXIS ACCELEROMETER 180
        ElseIf CheckBox_Y.Checked = True Then
            Label_Status1.Text = "Y-axis 180"
            BufferOut(1) = 137 '0x89 GET Y-AXIS ACCELEROMETER 180
        Else
            Label_Status1.Text = "Z-axis 180"
            BufferOut(1) = 145 '0x91 GET Z-AXIS ACCELEROMETER 180
        End If
        sw.WriteLine("S:" & BufferOut(1).ToString() & vbCrLf)
        HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        sleep(1)
        WaitForData()
        TextBox_180.Text = usbinbuffer
        '================ 270
        ProgressBarIncrease()
        BufferOut(0) = 0
        If CheckBox_X.Checked = True Then
            Label_Status1.Text = "X-axis 270"
            BufferOut(1) = 131 '0x83 GET X-AXIS ACCELEROMETER 270
        ElseIf CheckBox_Y.Checked = True Then
            Label_Status1.Text = "Y-axis 270"
            BufferOut(1) = 139 '0x8B GET Y-AXIS ACCELEROMETER 270
        Else
            Label_Status1.Text = "Z-axis 270"
            BufferOut(1) = 147 '0x93 GET Z-AXIS ACCELEROMETER 270
        End If
        sw.WriteLine("S:" & BufferOut(1).ToString() & vbCrLf)
        HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        sleep(1)
        WaitForData()
        ' The last reading completes the set of four boxes for the chosen axis.
        TextBox_270.Text = usbinbuffer
        'close commands
        ProgressBarIncrease()
        Label_Status1.Text = "DONE"
        ' Forces the bar to full before the short pause that keeps "DONE" on screen.
        ProgressBar_Main.Value = 5
        For s = 0 To 10
            sleep(1)
        Next
        Label_Status1.Text = ""
        ProgressBar_Main.Visible = False
        ProgressBar_Main.Value = 0
    End Sub

End Class
End Namespace
