' The flasher's jobs, each through its window as the flasher's start builds it, against the
' simulated recorder's bootloader in a device folder of the test's own.
Imports System.Drawing
Imports System.Reflection
Imports ALTIMETER_VEGA9

Public Class FlasherTests
    ''' <summary>
    ''' Status the flasher shows once it is linked and waiting for a file; a plugged Start waits for
    ''' it, and a refused file or a cancelled flash returns to it.
    ''' </summary>
    Private Const Ready As String = "SELECT FILE TO FLASH"
    ''' <summary>
    ''' Matches hidWriteEx as bound below: vendor and product ids, then the first byte of the report
    ''' passed ByRef; the tests pass element 0 of a 65-byte array whose byte 1 is the command.
    ''' </summary>
    Private Delegate Function WriteReport(vendor As Integer, product As Integer, ByRef data As Byte) As Boolean
    ''' <summary>The flasher's own USB write, for the reports of another program.</summary>
    Private ReadOnly write As WriteReport = CType([Delegate].CreateDelegate(GetType(WriteReport), GetType(GARVEVEL_APP).Assembly.GetType("ZENTEREL.HIDDLLInterface").GetMethod("hidWriteEx")), WriteReport)
    Private device As String
    Private form As GARVEVEL_APP
    ''' <summary>
    ''' Every text Label_Status1 takes, in order, so a status overwritten before a click returns can
    ''' still be asserted.
    ''' </summary>
    Private ReadOnly statuses As New List(Of String)

    Private Function Start(Optional plugged As Boolean = True) As GARVEVEL_APP
        ' A fresh working folder and device folder for each start, so files from one window never
        ' reach the next.
        Directory.SetCurrentDirectory(NewFolder())
        device = NewFolder()
        ' Unplugged, the variable names a path with .absent appended that the test never creates.
        Environment.SetEnvironmentVariable("ZENTEREL_DEVICE", If(plugged, device, device & ".absent"))
        form = New GARVEVEL_APP()
        ' Hooked before Show so the start-up statuses are recorded too.
        AddHandler form.Label_Status1.TextChanged, Sub() statuses.Add(form.Label_Status1.Text)
        form.Show()
        If plugged Then WaitFor(Function() form.Label_Status1.Text = Ready)
        Return form
    End Function

    ''' <summary>An Intel HEX file of 16-byte data records from address 0 (byte n holds n mod 251), the last holding last bytes, and its end record.</summary>
    Private Function HexFile(records As Integer, Optional last As Integer = 16) As String
        Dim lines As New List(Of String)
        ' Each data record is length, address high and low byte, type 0 and the data, then a
        ' checksum making the byte sum 0 mod 256: for HexFile(1, last:=4) the bytes 04 00 00 00 00
        ' 01 02 03 sum to 10, giving :0400000000010203F6.
        For record = 0 To records - 1
            Dim length = If(record = records - 1, last, 16)
            Dim bytes = {length, record * 16 \ 256, record * 16 Mod 256, 0}.Concat(Enumerable.Range(record * 16, length).Select(Function(n) n Mod 251)).ToArray()
            ' Mod binds tighter than minus, so this is 256 minus the sum mod 256, and the outer
            ' Mod turns a full 256 into 00.
            lines.Add(":" & String.Concat(bytes.Select(Function(b) b.ToString("X2"))) & ((256 - bytes.Sum() Mod 256) Mod 256).ToString("X2"))
        Next
        lines.Add(":00000001FF")
        Dim hex = Path.Combine(NewFolder(), "firmware.hex")
        File.WriteAllLines(hex, lines)
        Return hex
    End Function

    Private Sub OpenHex(hex As String, ParamArray replies As String())
        ' The file name and any replies are given before the click, and Unanswered must be 0 after
        ' it, so the click has to use every reply.
        Answer(hex)
        Answer(replies)
        form.Button_Open.PerformClick()
        Assert.Equal(0, Unanswered)
    End Sub

    ''' <summary>The block that starts at record first: its address, then 64 bytes (255 past the file's end).</summary>
    Private Function Block(first As Integer, records As Integer, Optional last As Integer = 16) As Integer()
        ' A file of records lines holds (records - 1) * 16 + last bytes, and any position from
        ' there on is 255: Block(4, 5) is address 00 40, bytes 64 to 79 and 48 bytes of 255;
        ' Block(0, 2, last:=4) has 20 data bytes and 44 of 255.
        Return {first * 16 \ 256, first * 16 Mod 256}.Concat(Enumerable.Range(first * 16, 64).Select(Function(n) If(n < (records - 1) * 16 + last, n Mod 251, 255))).ToArray()
    End Function

    <Fact>
    Public Sub Start_RecognizesTheBootloader()
        Run(Sub()
                Start()
                Assert.Equal("USB IS CONNECTED", form.Button_USB.Text)
                Assert.True(form.Button_Open.Enabled)
                Assert.False(form.Button_Flash.Enabled)
                Assert.Equal("ZENTEREL - MINI FLIGHT REGISTRATOR", form.Text)
                Start(plugged:=False)
                Assert.Equal("USB IS NOT CONNECTED", form.Button_USB.Text)
                Assert.False(form.Button_Open.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub Start_AnotherReplyIsNotRecognized()
        Run(Sub()
                Dim hello(64) As Byte
                ' Command 31 is the hello; outside bootloader mode the simulated recorder answers
                ' it with 255, not the bootloader's 85.
                hello(1) = 31
                Dim sender As New Windows.Forms.Timer With {.Interval = 20}
                ' Fires only once a window shows the recognition wait, then stops, so the report
                ' goes out once through the flasher's own write.
                AddHandler sender.Tick, Sub()
                                            If form IsNot Nothing AndAlso form.Label_Status1.Text = "WAITING FOR DEVICE RECOGNITION" Then
                                                sender.Stop()
                                                write(6017, 2012, hello(0))
                                            End If
                                        End Sub
                sender.Start()
                ' This unplugged start only makes the device folder; the window checked is the one
                ' built below with the variable pointing at it.
                Start(plugged:=False)
                Environment.SetEnvironmentVariable("ZENTEREL_DEVICE", device)
                form = New GARVEVEL_APP()
                AddHandler form.Label_Status1.TextChanged, Sub() statuses.Add(form.Label_Status1.Text)
                form.Show()
                WaitFor(Function() form.Label_Status1.Text = "RECONNECT TO USB AND RESTART")
                Assert.Contains("USB DEVICE NOT RECOGNIZED", statuses)
                Assert.Equal(Color.Brown, form.Button_USB.BackColor)
                Assert.False(form.Button_Open.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub File_PacksTheHexRecordsIntoBlocksOf64Bytes()
        Run(Sub()
                Start()
                ' Five 16-byte records make 80 bytes, which fill two 64-byte blocks, the second
                ' padded with 255.
                OpenHex(HexFile(5))
                Assert.Equal("READY TO FLASH MEMORY", form.Label_Status1.Text)
                Assert.True(form.Button_Flash.Enabled)
                Dim shown = form.TextBox_Data.Lines.Where(Function(line) line <> "").ToArray()
                ' Each shown line is 00,00, then the block's two address bytes and its 64 bytes,
                ' each as two hex digits and a comma.
                Assert.Equal({Block(0, 5), Block(4, 5)}.Select(Function(b) "00,00," & String.Concat(b.Select(Function(n) n.ToString("X2") & ","))), shown)
                ' a last record of 4 bytes brings only its data, not its checksum
                OpenHex(HexFile(2, last:=4))
                Assert.Equal("00,00," & String.Concat(Block(0, 2, last:=4).Select(Function(n) n.ToString("X2") & ",")), form.TextBox_Data.Lines(0))
            End Sub)
    End Sub

    <Fact>
    Public Sub File_RefusesAnEmptyOrUnreadableFile()
        Run(Sub()
                Start()
                ' each after a good file, whose blocks are then not flashed under the new name
                OpenHex(HexFile(5))
                Dim empty = Path.Combine(NewFolder(), "empty.hex")
                File.WriteAllText(empty, "")
                OpenHex(empty, "OK")
                Assert.Equal(Ready, form.Label_Status1.Text)
                Assert.False(form.Button_Flash.Enabled)
                OpenHex(HexFile(5))
                Dim broken = Path.Combine(NewFolder(), "broken.hex")
                ' A record cut short after its first digits; refusing it must switch Flash off
                ' even after the good file before it.
                File.WriteAllText(broken, ":10000")
                OpenHex(broken, "OK")
                Assert.False(form.Button_Flash.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub Flash_WritesEveryBlockToTheDevice()
        Run(Sub()
                Start()
                OpenHex(HexFile(5))
                Answer("Cancel")
                form.Button_Flash.PerformClick()
                Assert.Equal(Ready, form.Label_Status1.Text)
                Answer("OK")
                form.Button_Flash.PerformClick()
                Assert.Equal("DONE. RESTART TO RECONNECT", form.Label_Status1.Text)
                Assert.Contains("MEMORY FLASHING DONE", statuses)
                ' The simulated bootloader stores each block as four hex digits of address, a
                ' colon and 128 hex digits of data, and writes the file only on its reset command,
                ' so these lines show both blocks arrived in order and the flash finished.
                Assert.Equal({Block(0, 5), Block(4, 5)}.Select(Function(b) b(0).ToString("X2") & b(1).ToString("X2") & ":" & String.Concat(b.Skip(2).Select(Function(n) n.ToString("X2")))),
                             File.ReadAllLines(Path.Combine(device, "FIRMWARE.TXT")))
                Assert.False(form.Button_Open.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub Flash_StopsWhenTheDeviceStopsAnswering()
        Run(Sub()
                Start()
                ' 400 records are 6400 bytes, 100 blocks, so flashing is still running when the
                ' timer moves the folder away.
                OpenHex(HexFile(400))
                Dim unplug As New Windows.Forms.Timer With {.Interval = 20}
                AddHandler unplug.Tick, Sub()
                                            If form.Label_Status1.Text = "FLASHING MEMORY" Then
                                                unplug.Stop()
                                                Directory.Move(device, device & ".away")
                                            End If
                                        End Sub
                unplug.Start()
                Answer("OK")
                form.Button_Flash.PerformClick()
                Assert.Contains(statuses, Function(status) status.StartsWith("USB DEVICE MALFUNCTION"))
                Assert.False(form.Button_Flash.Enabled Or form.Button_Open.Enabled)
                ' The simulated recorder writes FIRMWARE.TXT only on the bootloader's reset, so
                ' its absence shows the flash never finished.
                Assert.False(File.Exists(Path.Combine(device & ".away", "FIRMWARE.TXT")))
            End Sub)
    End Sub

    <Fact>
    Public Sub Close_SaysGoodbyeBeforeReleasingTheLink()
        Run(Sub()
                Start()
                Dim report(64) As Byte
                ' Command 4 is the simulated bootloader's reset, which ends bootloader mode;
                ' outside that mode it is only acknowledged.
                report(1) = 4
                Assert.True(write(6017, 2012, report(0)))
                Dim reply = GetType(GARVEVEL_APP).GetField("usbinbuffer", BindingFlags.NonPublic Or BindingFlags.Instance)
                Assert.True(Closing(form))
                ' The simulated firmware answers command 31 with 255, and this is the last reply
                ' the window took in while closing.
                Assert.Equal("255", reply.GetValue(form))
                Assert.False(write(6017, 2012, report(0)))
            End Sub)
    End Sub
End Class
