' Stand-in for the recorder itself (a USB device that is not here): it answers every report as the
' recorder's firmware and bootloader do (see the protocol in the README), keeping the recorder's
' memory in MEMORY.TXT of its folder and writing what is flashed to FIRMWARE.TXT.
Imports System.Globalization
Imports System.IO

Namespace ZENTEREL
    Friend Class SimulatedRecorder
        Private Const EndOfRecord As String = "'===END OF RECORD==="
        Private Const Ack As String = "1"
        Private Const BootAck As String = "85"
        Private Const PartAck As String = "187"
        Private Const NoValue As Integer = -1
        Private Const SetupValue As Integer = 100

        Friend ReadOnly Folder As String
        Private setupTime As Integer
        Private ReadOnly registers(23) As Byte
        ''' <summary>What the next report's byte 1 is: NoValue, SetupValue or a calibration register.</summary>
        Private pending As Integer = NoValue
        Private nextRecord As Integer
        Private sample As Integer = -1
        Private bootloader As Boolean
        Private blockPart As Integer
        Private block(65) As Byte
        Private ReadOnly firmware As New List(Of String)

        Friend Sub New(folder As String)
            Me.Folder = folder
        End Sub

        Private Function Records() As String()
            Dim memory = Path.Combine(Folder, "MEMORY.TXT")
            If Not File.Exists(memory) Then Return New String() {}
            Return File.ReadAllLines(memory).Where(Function(line) line.Trim() <> "").ToArray()
        End Function

        ''' <summary>The field of the live sample (ax = 4, ay = 5, az = 6, p = 2, T = 3), or "0" with no memory.</summary>
        Private Function SampleField(field As Integer) As String
            Dim memory = Records()
            If memory.Length = 0 Then Return "0"
            Return memory(Math.Max(sample, 0) Mod memory.Length).Split(";"c)(field).Trim()
        End Function

        Friend Function Answer(report As Byte()) As String
            If bootloader Then Return Bootload(report)
            Dim command As Integer = report(1)
            If pending <> NoValue Then
                If pending = SetupValue Then setupTime = command Else registers(pending) = CByte(command)
                pending = NoValue
                Return "2"
            End If
            Select Case command
                Case 31
                    Return "255"
                Case 150
                    pending = SetupValue
                    Return "252"
                Case 100
                    Return setupTime.ToString()
                Case 180 To 203
                    pending = command - 180
                    Return "252"
                Case 125 To 147
                    If command Mod 2 = 0 Then Return Ack
                    Return BitConverter.ToInt16(registers, command - 125).ToString()
                Case 3
                    File.WriteAllText(Path.Combine(Folder, "MEMORY.TXT"), "")
                    Return "6"
                Case 7
                    nextRecord = 0
                    Return Records().Length.ToString()
                Case 255
                    Dim memory = Records()
                    If nextRecord >= memory.Length Then Return EndOfRecord
                    nextRecord += 1
                    Return memory(nextRecord - 1)
                Case 254
                    Return EndOfRecord
                Case 80
                    Dim count = Records().Length
                    If count > 0 Then sample = (sample + 1) Mod count
                    Return Ack
                Case 81, 83, 85
                    Return SampleField(4 + (command - 81) \ 2)
                Case 87
                    Return (Double.Parse(SampleField(2), CultureInfo.InvariantCulture) / 1000).ToString(CultureInfo.InvariantCulture)
                Case 89
                    Return SampleField(3)
                Case 90, 91, 92
                    Return Math.Round(Double.Parse(SampleField(4 + command - 90), CultureInfo.InvariantCulture) * 1000).ToString(CultureInfo.InvariantCulture)
                Case 70
                    If report(2) = Asc("L") AndAlso report(3) = 65 AndAlso report(4) = Asc("S") AndAlso report(5) = Asc("H") Then
                        bootloader = True
                        Return BootAck
                    End If
            End Select
            Return Ack
        End Function

        ''' <summary>The bootloader: erase (1), block write (2 and three parts), finish (3), reset (4).</summary>
        Private Function Bootload(report As Byte()) As String
            If blockPart > 0 Then
                Select Case blockPart
                    Case 1
                        block(0) = report(1)
                        block(1) = report(2)
                    Case 2
                        Array.Copy(report, 1, block, 2, 32)
                    Case 3
                        Array.Copy(report, 1, block, 34, 32)
                        firmware.Add(BitConverter.ToString(block, 0, 2).Replace("-", "") & ":" & BitConverter.ToString(block, 2, 64).Replace("-", ""))
                        blockPart = 0
                        Return BootAck
                End Select
                blockPart += 1
                Return PartAck
            End If
            Select Case report(1)
                Case 1
                    firmware.Clear()
                Case 2
                    blockPart = 1
                    Return PartAck
                Case 4
                    File.WriteAllLines(Path.Combine(Folder, "FIRMWARE.TXT"), firmware)
                    bootloader = False
            End Select
            Return BootAck
        End Function
    End Class
End Namespace
