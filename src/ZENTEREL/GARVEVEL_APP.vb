' Declares the form's class-level state and no procedures: two 64-byte size constants,
' configuration and filter integers, string and integer copies of twelve coefficients, double
' working values for readings, altitude and motion, and seven event-bound check boxes. Every field
' here is per instance, so all procedures of the form share the same copies and values persist
' between calls. Each field starts at its type default until assigned: 0 for numbers, False for
' Booleans, Nothing for strings, arrays and objects.
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Threading
Imports Microsoft.VisualBasic.PowerPacks

Namespace ZENTEREL
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class GARVEVEL_APP
    Inherits System.Windows.Forms.Form

    Dim pHandle1 As Integer
    Dim objMutex As System.Threading.Mutex

    ''' <summary>
    ''' Both sizes are the same compile-time value of 64, and as Const they cannot change at run
    ''' time.
    ''' </summary>
    Const BufferInSize As Integer = 64
    Const BufferOutSize As Integer = 64
    Dim i As Integer
    Dim j As Integer
    Dim s As Integer
    Dim r As Integer

    'Config
    Dim SetupTime As Integer
    Dim MinDistance As Integer
    Dim MinSpeed As Integer

    'LIVE
    Dim DeviceID As String

    Dim Xmin As Integer
    Dim Xmax As Integer
    Dim Ymin As Integer
    Dim Ymax As Integer

    'ACC-FILTER
    Dim FilterFactor As Integer
    Dim SpeedFactor As Integer
    Dim AccelerationFactor As Integer

    Dim line As String
    Dim sw As IO.StreamWriter

    'READTEXTBOX SIGNUTARE RIROCARCARE
    Dim infoReader As System.IO.FileInfo
    Dim megabytes As Double
    Dim usbinbuffer As String
    ''' <summary>
    ''' Both flags start False until a procedure sets them.
    ''' </summary>
    Dim DataReceived As Boolean
    Dim altimeter_first_connection As Boolean

    Dim readfinishmode As String
    Dim readstartmode As String
    Dim readtestmode As String
    Dim readmindistance As String
    Dim readsetuptime As String
    Dim readminspeed As String
    Dim memorydump As String


    ''' <summary>
    ''' Twelve string fields, three T and nine P, parallel the twelve Integer fields below that
    ''' carry the same names plus an i suffix.
    ''' </summary>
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

    Dim path As String

    Dim OpenString As String
    Dim linecount As Integer
    Dim textbox_string_array() As String
    Dim notes_string_array() As String
    Dim raw_file As String

    Dim ii As Integer
    'Data
    Dim tempstr() As String

    'Altimeter read variables
    Dim timestamp As Double
    Dim pressure As Double
    Dim temperature As Double
    Dim stop_real_time As Integer
    Dim pressureKPA As Double
    Dim temperatureC As Double
    Dim fail_pos As Integer

    ''' <summary>
    ''' Declared without a size, the array is Nothing until assigned, so indexing it before then
    ''' throws a NullReferenceException.
    ''' </summary>
    Dim bytes As Byte()
    Dim memory_dl_active As Integer

    Dim readspsmode As Integer
    ''' <summary>
    ''' Integer is 32-bit signed, wide enough to hold any signed or unsigned 16-bit value without
    ''' overflow.
    ''' </summary>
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

    Dim zero_cross As Integer
    Dim active_flight As Integer

    Dim time_stamp As Double
    ''' <summary>
    ''' SByte spans -128 to 127 and Byte spans 0 to 255, so the same eight bits give different
    ''' numbers: bits 11111111 read as -1 in SByte and 255 in Byte.
    ''' </summary>
    Dim sb_temperature As SByte
    Dim b_temperature As Byte

    Dim dummy As String
    Dim ID As String
    Dim SPS As String
    Dim STIME As String


    Dim basicaltitude As Double
    Dim basicaltitudebit As Integer

    ''' <summary>
    ''' Int16 holds -32768 to 32767, the signed 16-bit calibration values that the recorder stores
    ''' and reads back.
    ''' </summary>
    Dim stemp As Int16

    Dim accx As Double
    Dim accy As Double
    Dim accz As Double
    Dim acc3d As Double
    Dim marker As Integer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets procedures attach to these boxes' events through Handles clauses; each field
    ''' stays Nothing until a control is assigned.
    ''' </summary>
    Friend WithEvents CheckBox3D As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxZ As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxY As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxX As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox

End Class
End Namespace
