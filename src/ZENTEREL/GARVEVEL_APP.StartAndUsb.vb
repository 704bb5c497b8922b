' Runs the main window of a USB HID flight recorder: startup, shutdown, device plug and read
' callbacks, and checks on three numeric text boxes. Load takes a named mutex so only one copy
' runs, opens an appended text log shared through sw, builds the flight table and sets up five
' charts. Shown then starts two worker threads and offers to empty a large log. Each incoming
' report goes from BufferIn through PassBuffer into TempBuffer, and PortDataReceived decodes it as
' ASCII, logs it with an "R:" prefix and sets the connection flags; each command sent here is
' logged with an "S:" prefix first.
Imports System.IO
Imports System.Threading
Imports System.Drawing.Color
Imports System.Windows
Imports System.Windows.Forms
Imports System.Data
Imports System.Math
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Windows.Forms.Cursors
Imports System.Windows.Forms.DataVisualization.Charting

Namespace ZENTEREL
Partial Public Class GARVEVEL_APP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the designer controls are built here; the log, the flight table, the chart settings and
    ''' the device connection wait for Load, and the worker threads wait for Shown.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The sizes are upper bounds, so each array has 65 elements with indexes 0 to 64. Element 0
    ''' of BufferIn is not copied by PassBuffer; processing starts at BufferIn(1).
    ''' </summary>
    Dim TempBuffer(BufferInSize) As Byte, BufferIn(BufferInSize) As Byte, BufferOut(BufferOutSize) As Byte 'BufferIn - from device,  BufferOut - send to device, TempBuffer to pass from BufferIn to processing thread
    ''' <summary>
    ''' Holds 53 strings, indexes 0 to 52.
    ''' </summary>
    Public ToolTipText(52) As String 'for parameters labels in GroupBox_PARAMS
    Public CharID(4) As String
    Dim saveFileDialog1 As New SaveFileDialog()
    Dim OpenFileDialog1 As New OpenFileDialog
    Dim dt_signature As New DataTable 'databse
    Dim dt_flight As New DataTable 'flight data 
    Dim SeparatingChars As String
    Dim StringSeparators As String() = {";"}
    Dim CH_RAW(8) As String
    ''' <summary>
    ''' Each of these Double arrays has three elements, indexes 0 to 2.
    ''' </summary>
    Dim altmax(2), altvmax(2), altgmax(2), vasc(2), vmaxasc(2), tasc(2) As Double 'for labels in  GroupBox_DATA
    Dim vdesc(2), vmaxdesc(2), tdesc(2) As Double
    Dim gmax(2), tgmax(2), gavg(2) As Double
    Dim burnout(2) As Double
    ''' <summary>
    ''' Both threads are created with the form and started once in Shown. A Thread object cannot be
    ''' started a second time, so calling Start again on either would throw.
    ''' </summary>
    Dim ThreadPassBuffer As New Thread(AddressOf PassBuffer)
    Dim ThreadPortDataReceived As New Thread(AddressOf PortDataReceived)

    Private Sub GARVEVEL_APP_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' A named mutex is seen by other processes, so a second copy finds it already held;
        ' WaitOne(0) tests without waiting and returns False in that case.
        objMutex = New System.Threading.Mutex(False, "ZENTEREL")
        If Not (objMutex.WaitOne(0, False)) Then
            objMutex.Close()
            objMutex = Nothing
            ' The second copy releases its handle and ends the process with End before any device
            ' or log work is done.
            MessageBox.Show("Another instance is already running!")
            End
        Else
            RadioButton_Main.Select()
            Label_Status1.Text = ""
            ProgressBar_Main.Visible = False
            ' Only the thread running this handler gets this culture, so Format and Integer.Parse
            ' in the handlers below use a dot as decimal separator and a comma as group separator.
            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")  'sets dot for decimal separator

            ' The device connection is made before the log writer sw is opened below.
            ConnectToHID(Me)

            Try
                ' Append mode keeps earlier sessions; each session starts with an apostrophe and a
                ' timestamp formatted with the en-US culture just set.
                sw = My.Computer.FileSystem.OpenTextFileWriter(Directory.GetCurrentDirectory & "\TEMP.LOG", True) 'open temp.log for append
                sw.WriteLine("'" & Format(Now, "General Date"))
            Catch ex As Exception
                MsgBox("THE temp.log FILE CAN NOT BE OPENED." + vbNewLine + ex.Message, , "TEMP.LOG")
                ' The log then goes nowhere, so the writes and closes that follow still work.
                sw = New IO.StreamWriter(IO.Stream.Null)
            End Try
            ' Twenty-three columns, CH0 to CH22; with no type given, each column holds strings.
            dt_flight.Columns.Add("CH0")
            dt_flight.Columns.Add("CH1")
            dt_flight.Columns.Add("CH2")
            dt_flight.Columns.Add("CH3")
            dt_flight.Columns.Add("CH4")
            dt_flight.Columns.Add("CH5")
            dt_flight.Columns.Add("CH6")
            dt_flight.Columns.Add("CH7")
            dt_flight.Columns.Add("CH8")
            dt_flight.Columns.Add("CH9")
            dt_flight.Columns.Add("CH10")
            dt_flight.Columns.Add("CH11")
            dt_flight.Columns.Add("CH12")
            dt_flight.Columns.Add("CH13")
            dt_flight.Columns.Add("CH14")
            dt_flight.Columns.Add("CH15")
            dt_flight.Columns.Add("CH16")
            dt_flight.Columns.Add("CH17")
            dt_flight.Columns.Add("CH18")
            dt_flight.Columns.Add("CH19")
            dt_flight.Columns.Add("CH20")
            dt_flight.Columns.Add("CH21")
            dt_flight.Columns.Add("CH22")


            ' The same settings go to the ALT, PRE, VEL, ACC and TMP chart areas here and again in
            ' Shown, so a change to one chart's setup has to be made in both handlers to keep them
            ' alike.
            Chart_ALT.ChartAreas("ALT").AxisX.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode)
            Chart_ALT.ChartAreas("ALT").AxisX.MajorGrid.Enabled = True
            Chart_ALT.ChartAreas("ALT").AxisY.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode)
            Chart_ALT.ChartAreas("ALT").AxisY.MajorGrid.Enabled = True
            Chart_ALT.ChartAreas("ALT").AxisY.LabelStyle.Enabled = True

            Chart_ALT.ChartAreas("ALT").AxisX.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode)
            ' A user-enabled X cursor with selection, plus a zoomable X view, lets a drag across
            ' the chart zoom into that range; the scroll bars with all buttons can then scroll or
            ' reset the zoomed view.
            Chart_ALT.ChartAreas("ALT").CursorX.IsUserEnabled = True
            Chart_ALT.ChartAreas("ALT").CursorX.IsUserSelectionEnabled = True
            Chart_ALT.ChartAreas("ALT").AxisX.ScaleView.Zoomable = True

            Chart_ALT.ChartAreas("ALT").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All
            Chart_ALT.ChartAreas("ALT").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All

            ' With zero not forced into the Y range, the axis fits the data: values between 120
            ' and 180 fill the plot instead of sitting in its top third.
            Chart_ALT.ChartAreas("ALT").AxisY.IsStartedFromZero = False

            'chart pressure
            Chart_PRE.ChartAreas("PRE").AxisX.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode)
            Chart_PRE.ChartAreas("PRE").AxisX.MajorGrid.Enabled = True
            Chart_PRE.ChartAreas("PRE").AxisY.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode)
            Chart_PRE.ChartAreas("PRE").AxisY.MajorGrid.Enabled = True
            Chart_PRE.ChartAreas("PRE").AxisY.LabelStyle.Enabled = True

            Chart_PRE.ChartAreas("PRE").AxisX.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode)
            Chart_PRE.ChartAreas("PRE").CursorX.IsUserEnabled = True
            Chart_PRE.ChartAreas("PRE").CursorX.IsUserSelectionEnabled = True
            Chart_PRE.ChartAreas("PRE").AxisX.ScaleView.Zoomable = True

            Chart_PRE.ChartAreas("PRE").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All
            Chart_PRE.ChartAreas("PRE").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All

            Chart_PRE.ChartAreas("PRE").AxisY.IsStartedFromZero = False

            'chart velocity
            Chart_VEL.ChartAreas("VEL").AxisX.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode)
            Chart_VEL.ChartAreas("VEL").AxisX.MajorGrid.Enabled = True
            Chart_VEL.ChartAreas("VEL").AxisY.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode)
            Chart_VEL.ChartAreas("VEL").AxisY.MajorGrid.Enabled = True
            Chart_VEL.ChartAreas("VEL").AxisY.LabelStyle.Enabled = True

            Chart_VEL.ChartAreas("VEL").AxisX.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode)
            Chart_VEL.ChartAreas("VEL").CursorX.IsUserEnabled = True
            Chart_VEL.ChartAreas("VEL").CursorX.IsUserSelectionEnabled = True
            Chart_VEL.ChartAreas("VEL").AxisX.ScaleView.Zoomable = True

            Chart_VEL.ChartAreas("VEL").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All
            Chart_VEL.ChartAreas("VEL").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All

            Chart_VEL.ChartAreas("VEL").AxisY.IsStartedFromZero = False

            'chart acceler
            Chart_ACC.ChartAreas("ACC").AxisX.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode)
            Chart_ACC.ChartAreas("ACC").AxisX.MajorGrid.Enabled = True
            Chart_ACC.ChartAreas("ACC").AxisY.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode)
            Chart_ACC.ChartAreas("ACC").AxisY.MajorGrid.Enabled = True
            Chart_ACC.ChartAreas("ACC").AxisY.LabelStyle.Enabled = True

            Chart_ACC.ChartAreas("ACC").AxisX.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode)
            Chart_ACC.ChartAreas("ACC").CursorX.IsUserEnabled = True
            Chart_ACC.ChartAreas("ACC").CursorX.IsUserSelectionEnabled = True
            Chart_ACC.ChartAreas("ACC").AxisX.ScaleView.Zoomable = True

            Chart_ACC.ChartAreas("ACC").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All
            Chart_ACC.ChartAreas("ACC").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All

            Chart_ACC.ChartAreas("ACC").AxisY.IsStartedFromZero = False

            ' chart temperature
            Chart_TMP.ChartAreas("TMP").AxisX.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode)
            Chart_TMP.ChartAreas("TMP").AxisX.MajorGrid.Enabled = True
            Chart_TMP.ChartAreas("TMP").AxisY.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode)
            Chart_TMP.ChartAreas("TMP").AxisY.MajorGrid.Enabled = True
            Chart_TMP.ChartAreas("TMP").AxisY.LabelStyle.Enabled = True

            Chart_TMP.ChartAreas("TMP").AxisX.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode)
            Chart_TMP.ChartAreas("TMP").CursorX.IsUserEnabled = True
            Chart_TMP.ChartAreas("TMP").CursorX.IsUserSelectionEnabled = True
            Chart_TMP.ChartAreas("TMP").AxisX.ScaleView.Zoomable = True

            Chart_TMP.ChartAreas("TMP").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All
            Chart_TMP.ChartAreas("TMP").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All

            Chart_TMP.ChartAreas("TMP").AxisY.IsStartedFromZero = False

            Me.Text = "ZENTEREL - MINI FLIGHT REGISTRATOR"
            ' Cleared here and by OnPlugged; only PortDataReceived sets it to True.
            DataReceived = False
        End If

    End Sub

    Private Sub GARVEVEL_APP_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Closing with text in TextBox_Data asks first; Cancel keeps the form open and leaves the
        ' device connection and the log as they are.
        If TextBox_Data.Text <> "" Then
            If MsgBox("TEXT BOX IS NOT EMPTY" + vbNewLine + "EXISTING DATA WILL BE LOST", vbOKCancel + vbCritical + vbQuestion, "ATTENTION") = vbCancel Then
                RadioButton_Main.Checked = True
                e.Cancel = True
                Exit Sub
            End If
        End If

        ' Byte 0 is cleared and byte 1 carries the value 31, the same command OnPlugged sends; the
        ' value is logged before it is written.
        BufferOut(0) = 0
        BufferOut(1) = 31
        sw.WriteLine("S:" + BufferOut(1).ToString + vbNewLine)
        HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        sleep(100)

        DisconnectFromHID()
        ' The log is closed here and again in FormClosed; closing a StreamWriter a second time
        ' does nothing.
        sw.Close()

    End Sub

    Private Sub GARVEVEL_APP_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        sw.Close() 'close log file
        ' Closing the mutex lets a new copy of the program pass the WaitOne check in Load.
        objMutex.Close() 'close mutex
        objMutex = Nothing
        ' End follows Application.Exit and stops the process at once, worker threads included.
        Application.Exit()
        End

    End Sub

    Private Sub GARVEVEL_APP_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        Cursor.Current = Cursors.Default
        Chart_ALT.ChartAreas("ALT").AxisX.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode)
        Chart_ALT.ChartAreas("ALT").AxisX.MajorGrid.Enabled = True
        Chart_ALT.ChartAreas("ALT").AxisY.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode)
        Chart_ALT.ChartAreas("ALT").AxisY.MajorGrid.Enabled = True
        Chart_ALT.ChartAreas("ALT").AxisY.LabelStyle.Enabled = True

        Chart_ALT.ChartAreas("ALT").AxisX.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode)
        Chart_ALT.ChartAreas("ALT").CursorX.IsUserEnabled = True
        Chart_ALT.ChartAreas("ALT").CursorX.IsUserSelectionEnabled = True
        Chart_ALT.ChartAreas("ALT").AxisX.ScaleView.Zoomable = True

        Chart_ALT.ChartAreas("ALT").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All
        Chart_ALT.ChartAreas("ALT").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All

        Chart_ALT.ChartAreas("ALT").AxisY.IsStartedFromZero = False

        'chart pressure
        Chart_PRE.ChartAreas("PRE").AxisX.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode)
        Chart_PRE.ChartAreas("PRE").AxisX.MajorGrid.Enabled = True
        Chart_PRE.ChartAreas("PRE").AxisY.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode)
        Chart_PRE.ChartAreas("PRE").AxisY.MajorGrid.Enabled = True
        Chart_PRE.ChartAreas("PRE").AxisY.LabelStyle.Enabled = True

        Chart_PRE.ChartAreas("PRE").AxisX.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode)
        Chart_PRE.ChartAreas("PRE").CursorX.IsUserEnabled = True
        Chart_PRE.ChartAreas("PRE").CursorX.IsUserSelectionEnabled = True
        Chart_PRE.ChartAreas("PRE").AxisX.ScaleView.Zoomable = True

        Chart_PRE.ChartAreas("PRE").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All
        Chart_PRE.ChartAreas("PRE").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All

        Chart_PRE.ChartAreas("PRE").AxisY.IsStartedFromZero = False

        'chart velocity
        Chart_VEL.ChartAreas("VEL").AxisX.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode)
        Chart_VEL.ChartAreas("VEL").AxisX.MajorGrid.Enabled = True
        Chart_VEL.ChartAreas("VEL").AxisY.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode)
        Chart_VEL.ChartAreas("VEL").AxisY.MajorGrid.Enabled = True
        Chart_VEL.ChartAreas("VEL").AxisY.LabelStyle.Enabled = True

        Chart_VEL.ChartAreas("VEL").AxisX.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode)
        Chart_VEL.ChartAreas("VEL").CursorX.IsUserEnabled = True
        Chart_VEL.ChartAreas("VEL").CursorX.IsUserSelectionEnabled = True
        Chart_VEL.ChartAreas("VEL").AxisX.ScaleView.Zoomable = True

        Chart_VEL.ChartAreas("VEL").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All
        Chart_VEL.ChartAreas("VEL").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All

        Chart_VEL.ChartAreas("VEL").AxisY.IsStartedFromZero = False

        'chart acceler
        Chart_ACC.ChartAreas("ACC").AxisX.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode)
        Chart_ACC.ChartAreas("ACC").AxisX.MajorGrid.Enabled = True
        Chart_ACC.ChartAreas("ACC").AxisY.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode)
        Chart_ACC.ChartAreas("ACC").AxisY.MajorGrid.Enabled = True
        Chart_ACC.ChartAreas("ACC").AxisY.LabelStyle.Enabled = True

        Chart_ACC.ChartAreas("ACC").AxisX.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode)
        Chart_ACC.ChartAreas("ACC").CursorX.IsUserEnabled = True
        Chart_ACC.ChartAreas("ACC").CursorX.IsUserSelectionEnabled = True
        Chart_ACC.ChartAreas("ACC").AxisX.ScaleView.Zoomable = True

        Chart_ACC.ChartAreas("ACC").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All
        Chart_ACC.ChartAreas("ACC").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All

        Chart_ACC.ChartAreas("ACC").AxisY.IsStartedFromZero = False

        ' chart temperature
        Chart_TMP.ChartAreas("TMP").AxisX.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode)
        Chart_TMP.ChartAreas("TMP").AxisX.MajorGrid.Enabled = True
        Chart_TMP.ChartAreas("TMP").AxisY.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode)
        Chart_TMP.ChartAreas("TMP").AxisY.MajorGrid.Enabled = True
        Chart_TMP.ChartAreas("TMP").AxisY.LabelStyle.Enabled = True

        Chart_TMP.ChartAreas("TMP").AxisX.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode)
        Chart_TMP.ChartAreas("TMP").CursorX.IsUserEnabled = True
        Chart_TMP.ChartAreas("TMP").CursorX.IsUserSelectionEnabled = True
        Chart_TMP.ChartAreas("TMP").AxisX.ScaleView.Zoomable = True

        Chart_TMP.ChartAreas("TMP").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All
        Chart_TMP.ChartAreas("TMP").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All

        Chart_TMP.ChartAreas("TMP").AxisY.IsStartedFromZero = False

        ' Each thread runs its method once. Neither method loops, so this handles whatever
        ' TempBuffer holds at this moment and then the thread ends; later reports reach PassBuffer
        ' and PortDataReceived through OnRead.
        ThreadPassBuffer.Start()
        ThreadPortDataReceived.Start()

        ' The same file name as the one opened in Load, case included, since file names may be
        ' case-sensitive.
        infoReader = My.Computer.FileSystem.GetFileInfo(Directory.GetCurrentDirectory & "\TEMP.LOG")
        ' Load could not make the file when there is none, and there is nothing to measure.
        If Not infoReader.Exists Then Exit Sub
        ' Length in bytes divided by 1,048,576 and rounded to two places. For example, 5,240,000
        ' bytes gives 4.9973, rounded to 5, which is not above 5; 6,291,456 bytes gives 6 and
        ' triggers the prompt.
        megabytes = Math.Round(infoReader.Length / (1024 * 1024), 2)
        If megabytes > 5 Then
            If MsgBox("LOG FILE IS " & megabytes & "MB, CLEAR LOG FILE?", vbOKCancel + vbCritical + vbQuestion, "MESSAGE") = vbCancel Then Exit Sub
            Try
                sw.Close()
                ' False opens the file for overwrite, which empties it. The old writer is closed
                ' first because it still holds the file.
                sw = My.Computer.FileSystem.OpenTextFileWriter(Directory.GetCurrentDirectory & "\TEMP.LOG", False)
                sw.WriteLine("'" & Format(Now, "General Date") & vbNewLine)
            Catch ex As Exception
                MsgBox("THE TEMP.LOG FILE CAN NOT BE OPENED." + vbNewLine + ex.Message, , "TEMP.LOG")
                sw = New IO.StreamWriter(IO.Stream.Null)
            End Try
        End If

    End Sub

    Public Sub OnPlugged(ByVal pHandle1 As Integer)
        ' These resets run for any plugged device, not only the matching one, so the connection
        ' handshake starts over each time.
        BufferIn(0) = 0
        DataReceived = False
        altimeter_first_connection = False

        ' The handle parameter hides the pHandle1 field, so the IDs checked are those of the
        ' device just plugged. Both IDs must match, and And calls both functions even when the
        ' first test fails.
        If hidGetVendorID(pHandle1) = VendorID1 And hidGetProductID(pHandle1) = ProductID1 Then
            Button_USB.BackColor = Green
            Button_USB.Text = "USB IS CONNECTED"
            BufferOut(0) = 0
            BufferOut(1) = 31
            sw.WriteLine("S:" + BufferOut(1).ToString + vbNewLine)
            ' After this command the indicator stays brown until PortDataReceived decodes the text
            ' "255" and turns it green.
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
            Button_VEGA9.BackColor = Brown
            altimeter_first_connection = False
            RadioButton_Main.Select()
        End If
    End Sub

    Public Sub OnUnplugged(ByVal pHandle1 As Integer)

        If hidGetVendorID(pHandle1) = VendorID1 And hidGetProductID(pHandle1) = ProductID1 Then
            ' Read notification is turned off for the device; in this code only OnChanged turns it
            ' back on.
            hidSetReadNotify(hidGetHandle(VendorID1, ProductID1), False)
            Button_USB.BackColor = Brown
            Button_USB.Text = "USB IS NOT CONNECTED"
            Button_VEGA9.BackColor = Brown
            ' Resetting the flag means the next connection must again see "255" before
            ' DataReceived is set on every report.
            altimeter_first_connection = False
            RadioButton_Main.Select()
        End If
    End Sub

    Public Sub OnChanged()
        ' Here pHandle1 is the field, which the other callbacks hide with a parameter of the same
        ' name. The handle is refreshed and read notification is turned back on each time this
        ' runs.
        pHandle1 = hidGetHandle(VendorID1, ProductID1)
        hidSetReadNotify(hidGetHandle(VendorID1, ProductID1), True)
    End Sub

    Public Sub OnRead(ByVal pHandle1 As Integer)
        ' hidRead fills BufferIn starting at element 0. Only on success do the two steps run, and
        ' in this order, because PortDataReceived decodes the TempBuffer that PassBuffer fills.
        If hidRead(pHandle1, BufferIn(0)) Then

            PassBuffer()
            PortDataReceived()

        End If
    End Sub

    Public Sub PassBuffer()
        ' ReDim makes a new zero-filled array with the same upper bound as BufferIn, 65 elements,
        ' so no bytes of an earlier report remain.
        ReDim TempBuffer(UBound(BufferIn))

        ' Shifts the report left by one: BufferIn(1..64) lands in TempBuffer(0..63) and
        ' TempBuffer(64) stays 0. For example, BufferIn 0, 50, 53, 53, 0... gives TempBuffer 50,
        ' 53, 53, 0..., which decodes to "255". The loop counter i is the same field the text box
        ' handlers parse into.
        For i = 1 To UBound(BufferIn)
            TempBuffer(i - 1) = BufferIn(i)
        Next

    End Sub

    Public Sub PortDataReceived()

        ' All 65 bytes are decoded, padding included. Trim runs before the NULs are removed, so it
        ' strips only whitespace that is not followed by NUL padding. Replace then drops every
        ' NUL, and "255" followed by zeros becomes exactly "255".
        usbinbuffer = Encoding.ASCII.GetString(TempBuffer).Trim().Replace(vbNullChar, "")

        sw.WriteLine("R:" + usbinbuffer)

        ' The loop body exits on its first pass in both branches, so it acts as an If. Before the
        ' first "255", every call returns early and DataReceived is left as it was. Once the flag
        ' is True, this block is skipped and every later report sets DataReceived.
        While altimeter_first_connection = False

            ' Only the exact text "255" counts; "0255" or "255 " does not.
            If usbinbuffer = "255" Then
                altimeter_first_connection = True
                Button_VEGA9.BackColor = Green
                Button_VEGA9.Text = "ZENTEREL IS CONNECTED"
                RadioButton_Main.Select()
                DataReceived = True
                Exit Sub
            Else
                Exit Sub
            End If

        End While

        DataReceived = True

    End Sub

    Private Sub TextBox_SetupTime_TextChanged(sender As Object, e As EventArgs) Handles TextBox_SetupTime.TextChanged
        Try
            ' i is a shared field, not a local. NumberStyles.Any with the en-US culture accepts
            ' forms such as " 42 ", "$42", "4,2" (read as 42), "42.0", and "(5)" (read as -5). A
            ' nonzero fraction such as "42.5" throws and lands in the Catch.
            i = Integer.Parse(TextBox_SetupTime.Text, Globalization.NumberStyles.Any)
        Catch ex As Exception
            Dim tp As New ToolTip
            tp.IsBalloon = True
            tp.UseFading = True
            tp.ToolTipIcon = ToolTipIcon.Error
            tp.ToolTipTitle = "ONLY USE INTEGERS FROM 0 TO 100"
            ' Each error creates a new balloon ToolTip, shown 80 pixels above the box's top-left
            ' corner for 2500 milliseconds.
            tp.Show("Style is not an Integer value", TextBox_SetupTime, New Point(0, -80), 2500)
            ' Clearing the box raises TextChanged again. The empty text fails to parse and shows
            ' the balloon a second time. SetupTime keeps its last good value.
            TextBox_SetupTime.Text = ""
            Exit Sub
        End Try

        ' Both ends are accepted: 0 and 100 are stored, while 101 or -1 are refused and the box is
        ' cleared.
        If i >= 0 AndAlso i <= 100 Then
            SetupTime = i
        Else
            Dim tp As New ToolTip
            tp.IsBalloon = True
            tp.UseFading = True
            tp.ToolTipIcon = ToolTipIcon.Error
            tp.ToolTipTitle = "ONLY USE INTEGERS FROM 0 TO 100"
            tp.Show("Value was out of range", TextBox_SetupTime, New Point(0, -80), 2500)
            TextBox_SetupTime.Text = ""
        End If

    End Sub

    Private Sub TextBox_Xmin_TextChanged(sender As Object, e As EventArgs) Handles TextBox_Xmin.TextChanged
        Try
            i = Integer.Parse(TextBox_Xmin.Text, Globalization.NumberStyles.Any)
        Catch ex As Exception
            Dim tp As New ToolTip
            tp.IsBalloon = True
            tp.UseFading = True
            tp.ToolTipIcon = ToolTipIcon.Error
            tp.ToolTipTitle = "ONLY USE POSITIVE INTEGERS"
            tp.Show("Style is not an Integer value", TextBox_Xmin, New Point(0, -80), 2500)
            TextBox_Xmin.Text = ""
            Exit Sub
        End Try

        ' Any value from 0 up is stored, with no upper bound and no comparison with Xmax, so Xmin
        ' 50 with Xmax 10 is accepted. Zero passes, although the balloon title speaks of positive
        ' integers.
        If i >= 0 Then
            Xmin = i
        Else
            Dim tp As New ToolTip
            tp.IsBalloon = True
            tp.UseFading = True
            tp.ToolTipIcon = ToolTipIcon.Error
            tp.ToolTipTitle = "ONLY USE POSITIVE INTEGERS"
            tp.Show("Value was out of range", TextBox_Xmin, New Point(0, -80), 2500)
            TextBox_Xmin.Text = ""
        End If

    End Sub

    Private Sub TextBox_Xmax_TextChanged(sender As Object, e As EventArgs) Handles TextBox_Xmax.TextChanged
        Try
            i = Integer.Parse(TextBox_Xmax.Text, Globalization.NumberStyles.Any)
        Catch ex As Exception
            Dim tp As New ToolTip
            tp.IsBalloon = True
            tp.UseFading = True
            tp.ToolTipIcon = ToolTipIcon.Error
            tp.ToolTipTitle = "ONLY USE POSITIVE INTEGERS"
            tp.Show("Style is not an Integer value", TextBox_Xmax, New Point(0, -80), 2500)
            TextBox_Xmax.Text = ""
            Exit Sub
        End Try

        ' Same rule as Xmin: 0 and up with no upper bound, and Xmax is stored even when it is
        ' below Xmin.
        If i >= 0 Then
            Xmax = i
        Else
            Dim tp As New ToolTip
            tp.IsBalloon = True
            tp.UseFading = True
            tp.ToolTipIcon = ToolTipIcon.Error
            tp.ToolTipTitle = "ONLY USE POSITIVE INTEGERS"
            tp.Show("Value was out of range", TextBox_Xmax, New Point(0, -80), 2500)
            TextBox_Xmax.Text = ""
        End If

    End Sub

End Class
End Namespace
