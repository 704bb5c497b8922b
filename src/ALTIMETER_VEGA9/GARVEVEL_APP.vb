' Drives a USB HID device from a Windows form: it checks the device's reply to a query sent on
' plug-in, packs the data records of an Intel HEX file into 64-byte blocks, and writes those
' blocks to the device one command at a time. Incoming reports flow from OnRead through PassBuffer
' into PortDataReceived, which either settles the plug-in check or raises the DataReceived flag
' that WaitForData polls. Button_USB.BackColor doubles as shared connection state: green marks a
' live device, and brown makes WaitForData give up. Flashing depends on Button_Open_Click having
' filled send_array first, and every wait pumps the message loop with Application.DoEvents, so USB
' callbacks and clicks can run inside those waits.
Imports System.IO
Imports System.Text

Namespace ALTIMETER_VEGA9
Public Class GARVEVEL_APP

#Region "VARIABLES"
    ''' <summary>
    ''' The plug, unplug, read-notify and write code only act on a device reporting this vendor and
    ''' product ID pair, and every write addresses the device by this pair.
    ''' </summary>
    Const VendorID1 As Integer = 6017
    Const ProductID1 As Integer = 2012
    ''' <summary>
    ''' Refreshed by OnChanged; OnPlugged, OnUnplugged and OnRead take a parameter of the same name,
    ''' which hides this field inside them.
    ''' </summary>
    Dim pHandle1 As Integer
    ''' <summary>
    ''' Named mutex held for the life of the form so a second instance finds it taken at load;
    ''' released in FormClosed.
    ''' </summary>
    Private objMutex As System.Threading.Mutex
    ''' <summary>
    ''' Receives the payload of the last report without its leading byte; PassBuffer re-creates it
    ''' with the same upper bound as BufferIn, 64, so its element 64 is always 0.
    ''' </summary>
    Dim TempBuffer(BufferInSize) As Byte
    Private Const BufferInSize As Integer = 64
    Private Const BufferOutSize As Integer = 65
    ''' <summary>
    ''' BufferIn has 65 elements (a leading byte plus 64 payload bytes); BufferOut has 66, and the
    ''' code here fills at most indexes 0 to 32 of it.
    ''' </summary>
    Dim BufferIn(BufferInSize) As Byte
    Dim BufferOut(BufferOutSize) As Byte

    ''' <summary>
    ''' Loop counters shared at class level: Button_Open_Click and PassBuffer both loop on i, and
    ''' Button_Open_Click and Button_Flash_Click both loop on j.
    ''' </summary>
    Dim i As Integer
    Dim j As Integer
    Dim r As Integer

    Dim SetupTime As Integer
    Dim MinDistance As Integer
    Dim MinSpeed As Integer

    Dim DeviceID As String

    Dim Xmin As Integer
    Dim Xmax As Integer
    Dim Ymin As Integer
    Dim Ymax As Integer

    Dim FilterFactor As Integer
    Dim SpeedFactor As Integer
    Dim AccelerationFactor As Integer

    Dim line As String
    Private sw As StreamWriter

    Dim ToolTipText(52) As String
    Dim CharID(4) As String

    Dim infoReader As System.IO.FileInfo
    Dim megabytes As Double

    ''' <summary>
    ''' Last reply as trimmed text without NULs, set by PortDataReceived and emptied by WaitForData
    ''' when it gives up; the flash steps compare it with "85" or "187".
    ''' </summary>
    Dim usbinbuffer As String
    ''' <summary>
    ''' Set by PortDataReceived when a reply arrives outside the recognition check, and cleared by
    ''' WaitForData when it takes that reply.
    ''' </summary>
    Dim DataReceived As Boolean

    ''' <summary>
    ''' False until the reply to the plug-in query reads "85"; while it is False and the button is
    ''' green, the next reply is taken as that answer.
    ''' </summary>
    Dim altimeter_first_connection As Boolean

    Dim readfinishmode As String
    Dim readstartmode As String
    Dim readtestmode As String
    Dim readmindistance As String
    Dim readsetuptime As String
    Dim readminspeed As String
    Dim memorydump As String

    Dim BMP_T1 As String
    Dim BMP_T2 As String
    Dim BMP_T3 As String
    Dim BMP_P1 As String
    Dim BMP_P2 As String
    Dim BMP_P3 As String
    Dim BMP_P4 As String
    Dim BMP_P5 As String
    Dim BMP_P6 As String
    Dim BMP_P7 As String
    Dim BMP_P8 As String
    Dim BMP_P9 As String


    Dim saveFileDialog1 As New SaveFileDialog
    Dim path As String

    Dim OpenFileDialog1 As New OpenFileDialog
    Dim OpenString As String
    ''' <summary>
    ''' Count from a separate File.ReadAllLines pass; the parse loop then reads exactly that many
    ''' lines from its own StreamReader.
    ''' </summary>
    Dim linecount As Integer
    Dim textbox_string_array() As String
    Dim notes_string_array() As String
    ''' <summary>
    ''' Text of send_array shown in TextBox_Data: each value as two hex digits and a comma, one
    ''' block per line.
    ''' </summary>
    Dim raw_file As String

    Dim ii As Integer

    Dim dt_signature As New DataTable
    Dim dt_flight As New DataTable

    Dim StringSeparators As String() = {";"}

    Dim tempstr() As String

    Dim CH_RAW(8) As String

    Dim timestamp As Double
    Dim pressure As Double
    Dim temperature As Double

    'altimeter trending
    Dim stop_real_time As Integer
    Dim pressureKPA As Double
    Dim temperatureC As Double

    Dim fail_pos As Integer


    Dim bytes() As Byte

    Dim memory_dl_active As Integer

    Dim readspsmode As Integer
    Dim BMP_T1i As Integer
    Dim BMP_T2i As Integer
    Dim BMP_T3i As Integer
    Dim BMP_P1i As Integer
    Dim BMP_P2i As Integer
    Dim BMP_P3i As Integer
    Dim BMP_P4i As Integer
    Dim BMP_P5i As Integer
    Dim BMP_P6i As Integer
    Dim BMP_P7i As Integer
    Dim BMP_P8i As Integer
    Dim BMP_P9i As Integer
    Dim BMP280_X1 As Double
    Dim BMP280_X2 As Double
    Dim BMP280_X3 As Double
    Dim BMP280_B3 As Double
    Dim BMP280_T As Double
    Dim window As Integer
    Dim altitude As Double
    Dim c1 As Double
    Dim c2 As Double
    Dim k As Integer
    Dim tempf As Double
    Dim tempft As Double
    Dim tempfp As Double
    Dim tempax As Double
    Dim tempay As Double
    Dim tempaz As Double

    Dim acc_filter As Double
    Dim vel_filter As Double
    Dim forced As Integer

    Dim altmax(2) As Double 'altitude max
    Dim altvmax(2) As Double 'altutude at max velocity
    Dim altgmax(2) As Double 'altutude at max g

    Dim vasc(2) As Double 'velocity in ascent
    Dim vmaxasc(2) As Double 'max velocity in ascent
    Dim tasc(2) As Double 'time at max velocity in ascent

    Dim vdesc(2) As Double 'velocity in descent
    Dim vmaxdesc(2) As Double 'max velocity in descent
    Dim tdesc(2) As Double 'time at max velocity in descent

    Dim gmax(2) As Double 'max acceleration
    Dim tgmax(2) As Double 'time at max acceleration
    Dim gavg(2) As Double 'average acceleration during boost 
    Dim zero_cross As Integer
    Dim active_flight As Integer
    Dim burnout(2) As Double

    Dim time_stamp As Double

    Dim sb_temperature As SByte
    Dim b_temperature As Byte
    Dim dummy As String

    Dim ID As String
    Dim SPS As String
    Dim STIME As String
    Dim basicaltitude As Double
    Dim basicaltitudebit As Integer
    Dim stemp As UInt16

    ''' <summary>
    ''' One row per HEX line, each column a two-character hex pair: CH0 is the record's byte count,
    ''' CH1 and CH2 its address, CH3 its record type, and the data bytes start at CH4.
    ''' </summary>
    Dim strings As New DataTable
    ''' <summary>
    ''' One row per 64-byte block. Its columns are added without a type, so DataTable stores the
    ''' numbers as strings and they are converted back whenever they are read.
    ''' </summary>
    Dim send_array As New DataTable
#End Region

    ''' <summary>
    ''' Stops at once if the named mutex is held elsewhere, then opens the HID connection and builds
    ''' the column sets both tables rely on; the 22 and 68 column counts bound how long a HEX line
    ''' and a block can be.
    ''' </summary>
    Private Sub GARVEVEL_APP_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '----application could run only once----
        Me.objMutex = New System.Threading.Mutex(False, "MyApplicationName")
        ' WaitOne(0) returns at once; False means another process holds the mutex, so this
        ' instance shows a message and ends before building any table.
        If (Not Me.objMutex.WaitOne(0, False)) Then
            Me.objMutex.Close()
            Me.objMutex = Nothing
            MessageBox.Show("Another instance is already running!")
            End
        End If
        '-----------------------------

        Label_Status1.Text = ""

        ProgressBar_Main.Visible = True


        altimeter_first_connection = False

        Button_Flash.Enabled = False
        Button_Open.Enabled = False

        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")

        ConnectToHID(Me)

        'create table collums
        strings.Columns.Add("CH0")
        strings.Columns.Add("CH1")
        strings.Columns.Add("CH2")
        strings.Columns.Add("CH3")
        strings.Columns.Add("CH4")
        strings.Columns.Add("CH5")
        strings.Columns.Add("CH6")
        strings.Columns.Add("CH7")
        strings.Columns.Add("CH8")
        strings.Columns.Add("CH9")
        strings.Columns.Add("CH10")
        strings.Columns.Add("CH11")
        strings.Columns.Add("CH12")
        strings.Columns.Add("CH13")
        strings.Columns.Add("CH14")
        strings.Columns.Add("CH15")
        strings.Columns.Add("CH16")
        strings.Columns.Add("CH17")
        strings.Columns.Add("CH18")
        strings.Columns.Add("CH19")
        strings.Columns.Add("CH20")
        strings.Columns.Add("CH21")


        ' 68 columns: 0 and 1 always 0, 2 and 3 the block's address bytes, and 4 to 67 the 64 data
        ' bytes that the flash loop sends as two 32-byte halves.
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()
        send_array.Columns.Add()

        Me.Text = "ZENTEREL - MINI FLIGHT REGISTRATOR"
        DataReceived = False

    End Sub

    ''' <summary>
    ''' Sends command byte 31 and keeps the message loop running for 100 ms before
    ''' DisconnectFromHID.
    ''' </summary>
    Private Sub GARVEVEL_APP_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        BufferOut(0) = 0
        BufferOut(1) = 31
        hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        TimerSleep(100)
        DisconnectFromHID()
    End Sub

    ''' <summary>
    ''' Releases the single-instance mutex taken at load, then exits the process.
    ''' </summary>
    Private Sub GARVEVEL_APP_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        '----close mutex----
        Me.objMutex.Close()
        Me.objMutex = Nothing
        Application.Exit()
        End
    End Sub

    Private Sub GARVEVEL_APP_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Cursor.Current = Cursors.Default
    End Sub

#Region "PNP RELATED ROUTINES"
    ''' <summary>
    ''' Handles only the matching device: the button turns green, and after a one-second pumped wait
    ''' the recognition flag is cleared and a five-byte query is sent, whose reply PortDataReceived
    ''' checks.
    ''' </summary>
    Public Sub OnPlugged(ByVal pHandle1 As Integer)
        DataReceived = False
        BufferIn(0) = 0
        'check if altimeter was plugged
        If ((hidGetVendorID(pHandle1) = VendorID1) And (hidGetProductID(pHandle1) = ProductID1)) Then
            'set some properties
            Button_USB.Text = "USB IS CONNECTED"
            ' Green is state, not just display: PortDataReceived runs its recognition check only
            ' while the button is green.
            Button_USB.BackColor = Color.Green
            Label_Status1.Text = "WAITING FOR DEVICE RECOGNITION"

            TimerSleep(1000)
            altimeter_first_connection = False

            ' BufferOut(0) stays 0 and the payload starts at index 1, the same leading byte
            ' PassBuffer drops from incoming reports.
            BufferOut(0) = 0
            BufferOut(1) = 70
            BufferOut(2) = Asc("L")
            BufferOut(3) = 65
            BufferOut(4) = Asc("S")
            BufferOut(5) = Asc("H")
            hidWriteEx(VendorID1, ProductID1, BufferOut(0))

        End If
    End Sub
    ''' <summary>
    ''' Stops read notification for the device and turns the button brown, which ends any
    ''' WaitForData in progress; both file buttons stay disabled until the device is recognized
    ''' again.
    ''' </summary>
    Public Sub OnUnplugged(ByVal pHandle1 As Integer)

        'check if altimeter was unplugged
        If ((hidGetVendorID(pHandle1) = VendorID1) And (hidGetProductID(pHandle1) = ProductID1)) Then
            hidSetReadNotify(hidGetHandle(VendorID1, ProductID1), False)
            'set some properties

            Button_USB.BackColor = Color.Brown
            Label_Status1.Text = "CONNECT TO USB AND RESTART"
            Button_USB.Text = "USB IS NOT CONNECTED"

            Button_Flash.Enabled = False
            Button_Open.Enabled = False

            altimeter_first_connection = False
            DataReceived = False
        End If
    End Sub

    Public Sub OnChanged()
        ' Re-reads the device handle into the field and turns read notification on for it.
        pHandle1 = hidGetHandle(VendorID1, ProductID1)
        hidSetReadNotify(hidGetHandle(VendorID1, ProductID1), True)
    End Sub
#End Region

#Region "USB READ WRITE"
    Public Sub OnRead(ByVal pHandle1 As Integer)
        ' On a successful read the report lands in BufferIn, PassBuffer shifts it into TempBuffer
        ' and PortDataReceived interprets it; a failed read leaves the buffers and flags as they
        ' were.
        If hidRead(pHandle1, BufferIn(0)) Then
            PassBuffer()
            PortDataReceived()
        End If
    End Sub

    Public Sub PassBuffer()
        ' ReDim without Preserve gives a fresh zeroed array each time, so no bytes of an earlier
        ' report survive; BufferIn(1 to 64) moves to TempBuffer(0 to 63).
        ReDim TempBuffer(UBound(BufferIn))
        For i = 1 To UBound(BufferIn)
            TempBuffer(i - 1) = BufferIn(i)
        Next
    End Sub

    Public Sub PortDataReceived()

        ' Replace is needed because Trim keeps NUL characters, which are not white space; a
        ' payload of the digits "85" followed by zero bytes becomes "85".
        usbinbuffer = Encoding.ASCII.GetString(TempBuffer).Trim.Replace(Chr(0), "")
        'check altumeter on setup - when connected
        If (altimeter_first_connection = False) And (Button_USB.BackColor = Color.Green) Then
            ' Any reply other than "85" rejects the device: the button turns brown and both file
            ' buttons are disabled, so a restart is needed; "85" marks it recognized and enables
            ' only Button_Open.
            If (usbinbuffer.Trim.Replace(Chr(0), "") <> "85") Then
                Label_Status1.Text = "USB DEVICE NOT RECOGNIZED"

                TimerSleep(1000)
                Label_Status1.Text = "RECONNECT TO USB AND RESTART"

                Button_USB.Text = "USB IS NOT CONNECTED"
                Button_USB.BackColor = Color.Brown

                TimerSleep(1000)

                DataReceived = False

                Button_Flash.Enabled = False
                Button_Open.Enabled = False

                ProgressBar_Main.Value = 0

            Else

                altimeter_first_connection = True
                Label_Status1.Text = "USB DEVICE RECOGNIZED"

                TimerSleep(1000)

                Label_Status1.Text = "SELECT FILE TO FLASH"

                Button_Flash.Enabled = False
                Button_Open.Enabled = True

                DataReceived = False

            End If
        Else
            ' The flag is the only hand-off to WaitForData; the reply text stays in usbinbuffer
            ' until the next report replaces it.
            DataReceived = True
        End If


    End Sub

#End Region

#Region "Watch Dog functions"

    ''' <summary>
    ''' Blocks the caller without freezing the form by pumping messages until Timer2_Tick stops
    ''' Timer2. Events such as OnRead run inside this loop, so a reply can arrive and set
    ''' DataReceived before WaitForData is entered. Nested calls share Timer2, so an inner call
    ''' resets the interval and its tick ends both loops.
    ''' </summary>
    Public Sub TimerSleep(ByVal time As Integer)
        Timer2.Interval = time
        Timer2.Start()
        While Timer2.Enabled = True
            Application.DoEvents()
        End While
    End Sub
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' Stopping the timer on its first tick makes each TimerSleep a one-shot wait.
        Timer2.Stop()
    End Sub

#End Region

#Region "file open"

    ''' <summary>
    ''' Reads the chosen file twice, once to count lines and once line by line into strings, then
    ''' packs its data records into send_array and shows the result. Any exception, such as a
    ''' non-hex pair, an odd-length line or a line of more than 22 pairs, lands in the Catch, which
    ''' disables Button_Flash.
    ''' </summary>
    Private Sub Button_Open_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_Open.Click

        'set some parameters
        OpenFileDialog1.Title = "Please Select a File"
        OpenFileDialog1.InitialDirectory = Directory.GetCurrentDirectory()
        OpenFileDialog1.Filter = "HEX Files (*.hex*)|*.hex"

        Dim sr As StreamReader = Nothing
        Try
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                'file selected
                TextBox_File.Text = OpenFileDialog1.FileName 'asigne file name
                sr = New StreamReader(OpenFileDialog1.FileName)
                linecount = File.ReadAllLines(OpenFileDialog1.FileName).Length


                ' A file of blank lines passes this check; each blank row keeps "FF" as its type,
                ' so send_array ends up empty.
                If (linecount = 0) Then
                    sr.Close()
                    ' The blocks of an earlier file are not flashed under this file's name.
                    Button_Flash.Enabled = False
                    MsgBox("FILE IS EMPTY", vbOKOnly, "ERROR")
                    Label_Status1.Text = "SELECT FILE TO FLASH"
                    Exit Sub
                End If
                'display
                Label_Status1.Text = "PREPARING DATA"

                'clear table
                strings.Clear()

                For i = 0 To linecount - 1

                    ' Every colon is removed, not only the leading one; the row added next holds
                    ' "FF" in the first 21 of its 22 columns, so columns a short line does not
                    ' reach keep "FF".
                    line = sr.ReadLine.Trim.Replace(":", "")
                    'add array to the table
                    strings.Rows.Add("FF", "FF", "FF", "FF", "FF", "FF", "FF", "FF", "FF", "FF", "FF", "FF", "FF", "FF", "FF", "FF", "FF", "FF", "FF", "FF", "FF")

                    'put data in table
                    r = 0

                    ' Pair n of the line goes into column n; ":10010000" followed by data gives
                    ' byte count "10" in CH0, address "01" and "00" in CH1 and CH2, and type "00"
                    ' in CH3.
                    For j = 0 To line.Length - 1 Step 2

                        strings.Rows(i)(r) = line.Substring(j, 2)
                        r = r + 1

                    Next

                    ' Pumping messages per line keeps the form responsive on long files and lets
                    ' USB callbacks run between lines.
                    System.Windows.Forms.Application.DoEvents()

                Next

                sr.Close()

                Dim z, c, q As Integer

                ' c is the next data column of the current block; starting at 4 makes the first
                ' data record open a block.
                c = 4 'skip timestamp

                send_array.Clear()

                For i = 0 To strings.Rows.Count - 1

                    ' Only type "00" records are packed; every other record type is skipped, and a
                    ' record's address is used only when that record opens a block.
                    If (strings.Rows(i)(3) = "00") Then

                        'extract adress
                        r = Int32.Parse(strings.Rows(i)(1), Globalization.NumberStyles.HexNumber)
                        q = Int32.Parse(strings.Rows(i)(2), Globalization.NumberStyles.HexNumber)

                        ' Each record advances c by 16, so records one to four land at columns 4,
                        ' 20, 36 and 52 and leave c at 68; the fifth resets c to 4 and opens the
                        ' next block under its own address.
                        If (c > 67) Then
                            c = 4
                        End If

                        ' A new block has 0 in columns 0 and 1, the opening record's address bytes
                        ' in 2 and 3, and 255 in all 64 data columns, so any part no record
                        ' reaches stays 255.
                        If (c = 4) Then

                            'extract start adress and put in table
                            send_array.Rows.Add()
                            send_array.Rows(send_array.Rows.Count - 1)(0) = 0
                            send_array.Rows(send_array.Rows.Count - 1)(1) = 0
                            send_array.Rows(send_array.Rows.Count - 1)(2) = r
                            send_array.Rows(send_array.Rows.Count - 1)(3) = q
                            'init array values for skiped blocks
                            For j = 4 To 67
                                send_array.Rows(send_array.Rows.Count - 1)(j) = 255
                            Next

                        End If

                        If (c < 68) Then

                            ' Each record takes 16 columns of the block, from its columns 4 to 19.
                            ' Only as many bytes as its byte count in column 0 are copied, so a
                            ' shorter record leaves 255 behind its data instead of its checksum.
                            For z = 4 To 19
                                If z < 4 + Int32.Parse(strings.Rows(i)(0), Globalization.NumberStyles.HexNumber) Then send_array.Rows(send_array.Rows.Count - 1)(c) = Int32.Parse(strings.Rows(i)(z), Globalization.NumberStyles.HexNumber)
                                c = c + 1
                            Next

                        End If

                    End If

                Next

                'display final array for monitoring
                raw_file = ""
                For i = 0 To send_array.Rows.Count - 1
                    For j = 0 To 67
                        ' r holds the column's value converted back from its stored string before
                        ' it is printed as two hex digits.
                        r = send_array.Rows(i)(j)
                        raw_file = raw_file + (r.ToString("X2")) + ","
                    Next
                    raw_file = raw_file + vbCrLf
                Next

                TextBox_Data.Text = raw_file
                'display
                Label_Status1.Text = "READY TO FLASH MEMORY"

                ' Both buttons end enabled, so a flash uses send_array as packed from this file,
                ' and another file can still replace it.
                Button_Flash.Enabled = True
                Button_Open.Enabled = True

            End If

        Catch ex As Exception

            ' Closes the reader only if it was opened; Button_Open keeps its state, so another
            ' file can be chosen.
            If sr IsNot Nothing Then sr.Close()
            ' The block table may hold an earlier file or part of this one.
            Button_Flash.Enabled = False
            MsgBox("CAN NOT OPEN THE FILE." + vbCrLf + ex.Message, vbOKOnly, "ERROR")

        End Try
    End Sub


#End Region

#Region "Flash"

    ''' <summary>
    ''' Returns when OnRead has flagged a new reply. It also returns early once the USB button turns
    ''' brown, and then usbinbuffer is emptied, so the previous reply is not taken for this one.
    ''' </summary>
    Public Sub WaitForData()
        While ((DataReceived = False))
            System.Windows.Forms.Application.DoEvents() 'wait for the response to be received
            If Button_USB.BackColor = Color.Brown Then
                usbinbuffer = ""
                Exit Sub
            End If
        End While
        ' Clearing the flag here makes the next WaitForData wait for a fresh reply; if a reply
        ' already arrived during the preceding TimerSleep, the loop is skipped and the flag is
        ' cleared at once.
        DataReceived = False

    End Sub

    ''' <summary>
    ''' Runs the write sequence over send_array: an erase command, then per block a write request,
    ''' its two address bytes and its data in two 32-byte halves, then a finish command and a reset.
    ''' Each step waits for one reply and compares it with the expected text; any other reply, or
    ''' the empty text WaitForData leaves on a brown button, runs the same error path and exits.
    ''' </summary>
    Private Sub Button_Flash_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_Flash.Click

        ' Cancel returns before any command is sent, leaving Button_Flash enabled.
        If (MsgBox("FLASH MEMORY - ARE YOU SURE", MsgBoxStyle.OkCancel + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton1 + MsgBoxStyle.ApplicationModal + MsgBoxStyle.Question, "ATTENTION") = vbCancel) Then
            Label_Status1.Text = "SELECT FILE TO FLASH"
            Exit Sub
        End If

        ' Ten steps cover the erase, five before its reply and five after, plus one per block;
        ' with 3 blocks the maximum is 13.
        ProgressBar_Main.Maximum = send_array.Rows.Count + 10
        ProgressBar_Main.Value = 0

        'disbale file selection buttons
        Button_Flash.Enabled = False
        'erase memory
        Label_Status1.Text = "ERAZING MEMORY"

        'erazing memory
        BufferOut(0) = 0
        ' The erase reply must read "85"; on success a 500 ms pause comes before the first block.
        BufferOut(1) = 1
        hidWriteEx(VendorID1, ProductID1, BufferOut(0))

        ProgressBarIncrease()
        ProgressBarIncrease()
        ProgressBarIncrease()
        ProgressBarIncrease()
        ProgressBarIncrease()

        'wait for the response to be received
        WaitForData()

        'check erase
        If (usbinbuffer.Trim.Replace(Chr(0), "") <> "85") Then

            ' The error path clears altimeter_first_connection and turns the button brown, so
            ' later replies skip the recognition check until OnPlugged turns the button green
            ' again.
            Label_Status1.Text = "USB DEVICE MALFUNCTION"
            TimerSleep(1000)

            Label_Status1.Text = "RECONNECT TO USB AND RESTART"

            Button_USB.Text = "USB IS NOT CONNECTED"
            Button_USB.BackColor = Color.Brown

            TimerSleep(1000)

            DataReceived = False

            Button_Flash.Enabled = False
            Button_Open.Enabled = False

            altimeter_first_connection = False

            ProgressBar_Main.Value = 0

            Exit Sub
        End If

        'display
        Label_Status1.Text = "ERAZING MEMORY DONE"

        TimerSleep(500)

        'ProgressBar
        ProgressBarIncrease()
        ProgressBarIncrease()
        ProgressBarIncrease()
        ProgressBarIncrease()
        ProgressBarIncrease()

        'display
        Label_Status1.Text = "FLASHING MEMORY"

        ' Per block, TimerSleep(5) comes before each write and before each wait; the replies to
        ' the request, the address and the first half must read "187", and the reply to the second
        ' half must read "85".
        For row As Integer = 0 To send_array.Rows.Count - 1

            'block write request
            TimerSleep(5)
            BufferOut(0) = 0
            BufferOut(1) = 2
            hidWriteEx(VendorID1, ProductID1, BufferOut(0))

            'wait for the response to be received
            TimerSleep(5)
            WaitForData()

            If (usbinbuffer.Trim.Replace(Chr(0), "") <> "187") Then

                Label_Status1.Text = "USB DEVICE MALFUNCTION1"
                TimerSleep(1000)

                Label_Status1.Text = "RECONNECT TO USB AND RESTART"

                Button_USB.Text = "USB IS NOT CONNECTED"
                Button_USB.BackColor = Color.Brown

                TimerSleep(1000)

                DataReceived = False

                Button_Flash.Enabled = False
                Button_Open.Enabled = False

                altimeter_first_connection = False

                ProgressBar_Main.Value = 0
                Exit Sub
            End If

            'send commnad 1
            TimerSleep(5)
            BufferOut(0) = 0
            ' Columns 2 and 3 are the high and low address bytes of the block's opening record,
            ' converted back from stored strings into bytes.
            BufferOut(1) = send_array.Rows(row)(2)
            BufferOut(2) = send_array.Rows(row)(3)
            hidWriteEx(VendorID1, ProductID1, BufferOut(0))

            'wait for the response to be received
            TimerSleep(5)
            WaitForData()

            If (usbinbuffer.Trim.Replace(Chr(0), "") <> "187") Then
                Label_Status1.Text = "USB DEVICE MALFUNCTION2"
                TimerSleep(1000)

                Label_Status1.Text = "RECONNECT TO USB AND RESTART"

                Button_USB.Text = "USB IS NOT CONNECTED"
                Button_USB.BackColor = Color.Brown

                TimerSleep(1000)

                DataReceived = False

                Button_Flash.Enabled = False
                Button_Open.Enabled = False

                altimeter_first_connection = False

                ProgressBar_Main.Value = 0
                Exit Sub
            End If

            'send command 2
            TimerSleep(5)
            BufferOut(0) = 0
            ' Data columns 4 to 35 go to BufferOut(1) to BufferOut(32); the second half below
            ' sends columns 36 to 67 the same way.
            For j = 0 To 31
                BufferOut(j + 1) = send_array.Rows(row)(j + 4)
            Next
            hidWriteEx(VendorID1, ProductID1, BufferOut(0))

            'wait for the response to be received
            TimerSleep(5)
            WaitForData()

            If (usbinbuffer.Trim.Replace(Chr(0), "") <> "187") Then
                Label_Status1.Text = "USB DEVICE MALFUNCTION3"
                TimerSleep(1000)

                Label_Status1.Text = "RECONNECT TO USB AND RESTART"

                Button_USB.Text = "USB IS NOT CONNECTED"
                Button_USB.BackColor = Color.Brown

                TimerSleep(1000)

                DataReceived = False

                Button_Flash.Enabled = False
                Button_Open.Enabled = False

                altimeter_first_connection = False

                ProgressBar_Main.Value = 0
                Exit Sub
            End If


            'send command 3
            TimerSleep(5)
            BufferOut(0) = 0
            For j = 0 To 31
                BufferOut(j + 1) = send_array.Rows(row)(j + 36)
            Next
            hidWriteEx(VendorID1, ProductID1, BufferOut(0))

            'wait for the response to be received
            TimerSleep(5)
            WaitForData()

            If (usbinbuffer.Trim.Replace(Chr(0), "") <> "85") Then
                Label_Status1.Text = "USB DEVICE MALFUNCTION4"
                TimerSleep(1000)

                Label_Status1.Text = "RECONNECT TO USB AND RESTART"

                Button_USB.Text = "USB IS NOT CONNECTED"
                Button_USB.BackColor = Color.Brown

                TimerSleep(1000)

                DataReceived = False

                Button_Flash.Enabled = False
                Button_Open.Enabled = False

                altimeter_first_connection = False

                ProgressBar_Main.Value = 0
                Exit Sub
            End If

            'ProgressBar
            ProgressBarIncrease()

        Next

        'display
        TimerSleep(5)
        Label_Status1.Text = "FINISH FLASHING MEMORY WRITE"

        'finish write request
        BufferOut(0) = 0
        ' The finish command follows the last block and the reset command follows it; both replies
        ' must read "85".
        BufferOut(1) = 3
        hidWriteEx(VendorID1, ProductID1, BufferOut(0))

        'wait for the response to be received
        TimerSleep(5)
        WaitForData()

        If (usbinbuffer.Trim.Replace(Chr(0), "") <> "85") Then
            Label_Status1.Text = "USB DEVICE MALFUNCTION"
            TimerSleep(1000)

            Label_Status1.Text = "RECONNECT TO USB AND RESTART"

            Button_USB.Text = "USB IS NOT CONNECTED"
            Button_USB.BackColor = Color.Brown

            TimerSleep(1000)

            DataReceived = False

            Button_Flash.Enabled = False
            Button_Open.Enabled = False

            altimeter_first_connection = False

            ProgressBar_Main.Value = 0
            Exit Sub
        End If


        Label_Status1.Text = "RESETTING DEVICE"

        'reset request
        BufferOut(0) = 0
        BufferOut(1) = 4
        hidWriteEx(VendorID1, ProductID1, BufferOut(0))

        'wait for the response to be received
        TimerSleep(5)
        WaitForData()


        If (usbinbuffer.Trim.Replace(Chr(0), "") <> "85") Then
            Label_Status1.Text = "USB DEVICE MALFUNCTION"
            TimerSleep(1000)

            Label_Status1.Text = "RECONNECT TO USB AND RESTART"

            Button_USB.Text = "USB IS NOT CONNECTED"
            Button_USB.BackColor = Color.Brown

            TimerSleep(1000)

            DataReceived = False

            Button_Flash.Enabled = False
            Button_Open.Enabled = False

            altimeter_first_connection = False

            ProgressBar_Main.Value = 0
            Exit Sub
        End If

        'display
        Label_Status1.Text = "MEMORY FLASHING DONE"

        TimerSleep(1000)

        'display
        TextBox_File.Text = ""
        TextBox_Data.Text = ""
        Label_Status1.Text = "DONE. RESTART TO RECONNECT"

        ' After a full flash the button is brown and both file buttons are disabled, so only
        ' OnPlugged can turn the button green again.
        Button_USB.BackColor = Color.Brown
        Button_Flash.Enabled = False
        Button_Open.Enabled = False

        ProgressBar_Main.Value = 0

    End Sub

    Sub ProgressBarIncrease()
        ' Stopping at Maximum keeps ProgressBar_Main.Value in range however many steps call this.
        If ProgressBar_Main.Value < ProgressBar_Main.Maximum Then
            ProgressBar_Main.Value = ProgressBar_Main.Value + 1
        End If
    End Sub

#End Region

End Class
End Namespace
