' Stand-in for mcHID.dll (a Windows USB HID library that cannot be had here) and for the VB module
' that declared its functions. It talks to the simulated recorder of SimulatedRecorder.vb, which is
' plugged while the folder named by the environment variable ZENTEREL_DEVICE exists. The form hears
' of the device through the late-bound calls OnPlugged, OnUnplugged, OnChanged and OnRead, posted to
' its UI thread.
Imports System.IO
Imports System.Runtime.CompilerServices

Namespace ZENTEREL
    Public Module HIDDLLInterface
        Private Const DeviceHandle As Integer = 1
        Private Const VendorID As Integer = 6017
        Private Const ProductID As Integer = 2012
        Private Const ReportSize As Integer = 65

        Private host As Object
        Private watch As System.Threading.Timer
        Private device As SimulatedRecorder
        Private plugged As Boolean
        Private seenPlugged As Boolean
        Private readNotify As Boolean
        Private ReadOnly replies As New Queue(Of Byte())

        ''' <summary>Starts watching the device; the form hears of it by its notifications.</summary>
        Public Function ConnectToHID(ByVal form As Form) As Boolean
            DisconnectFromHID()
            host = form
            Dim folder = Environment.GetEnvironmentVariable("ZENTEREL_DEVICE")
            If String.IsNullOrEmpty(folder) Then Return True
            If device Is Nothing OrElse device.Folder <> folder Then device = New SimulatedRecorder(folder)
            watch = New System.Threading.Timer(AddressOf Look, form, 0, 1000)
            Return True
        End Function

        Public Function DisconnectFromHID() As Boolean
            If watch IsNot Nothing Then watch.Dispose()
            watch = Nothing
            host = Nothing
            plugged = False
            seenPlugged = False
            readNotify = False
            replies.Clear()
            Return True
        End Function

        ''' <summary>Runs on a timer thread: posts a plug or an unplug when the folder comes or goes.</summary>
        Private Sub Look(form As Object)
            If form IsNot host Then Return
            Dim now = Directory.Exists(device.Folder)
            If now = seenPlugged Then Return
            seenPlugged = now
            Post(form, Sub() Replug(form, now))
        End Sub

        Private Sub Replug(form As Object, now As Boolean)
            If form IsNot host Then Return
            plugged = now
            replies.Clear()
            If now Then form.OnPlugged(DeviceHandle) Else form.OnUnplugged(DeviceHandle)
            If form Is host Then form.OnChanged()
        End Sub

        Private Sub Post(form As Control, action As Action)
            Try
                form.BeginInvoke(action)
            Catch ex As InvalidOperationException
                ' The window is gone: nobody is left to tell.
            End Try
        End Sub

        Public Function hidGetHandle(ByVal pVendorID As Integer, ByVal pProductID As Integer) As Integer
            If plugged AndAlso pVendorID = VendorID AndAlso pProductID = ProductID Then Return DeviceHandle
            Return 0
        End Function

        Public Function hidGetVendorID(ByVal pHandle As Integer) As Integer
            Return If(pHandle = DeviceHandle, VendorID, 0)
        End Function

        Public Function hidGetProductID(ByVal pHandle As Integer) As Integer
            Return If(pHandle = DeviceHandle, ProductID, 0)
        End Function

        ''' <summary>While on, each reply of the device reaches the form as OnRead.</summary>
        Public Sub hidSetReadNotify(ByVal pHandle As Integer, ByVal pValue As Boolean)
            If pHandle <> DeviceHandle Then Return
            Dim wasOn = readNotify
            readNotify = pValue
            If wasOn OrElse Not pValue Then Return
            For Each waiting In replies
                Post(host, AddressOf NotifyRead)
            Next
        End Sub

        ''' <summary>Sends the 65-byte report that starts at pData (byte 0 is the report id).</summary>
        Public Function hidWriteEx(ByVal pVendorID As Integer, ByVal pProductID As Integer, ByRef pData As Byte) As Boolean
            If hidGetHandle(pVendorID, pProductID) = 0 Then Return False
            Dim report(ReportSize - 1) As Byte
            For index = 0 To ReportSize - 1
                report(index) = Unsafe.Add(pData, index)
            Next
            Dim reply(ReportSize - 1) As Byte
            Dim answer = System.Text.Encoding.ASCII.GetBytes(device.Answer(report))
            Array.Copy(answer, 0, reply, 1, Math.Min(answer.Length, ReportSize - 1))
            replies.Enqueue(reply)
            If readNotify Then Post(host, AddressOf NotifyRead)
            Return True
        End Function

        Private Sub NotifyRead()
            If host IsNot Nothing AndAlso replies.Count > 0 Then host.OnRead(DeviceHandle)
        End Sub

        ''' <summary>Fills the 65-byte report that starts at pData with the device's oldest reply.</summary>
        Public Function hidRead(ByVal pHandle As Integer, ByRef pData As Byte) As Boolean
            If pHandle <> DeviceHandle OrElse replies.Count = 0 Then Return False
            Dim reply = replies.Dequeue()
            For index = 0 To ReportSize - 1
                Unsafe.Add(pData, index) = reply(index)
            Next
            Return True
        End Function
    End Module
End Namespace
