' The recorder's jobs, each through its window as the program builds it, against the simulated
' recorder in a device folder of the test's own.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Windows.Forms.DataVisualization.Charting
Imports ZENTEREL

Public Class RecorderTests
    ''' <summary>
    ''' Button_VEGA9's text once the recorder has answered; a plugged Start waits for it.
    ''' </summary>
    Private Const Connected As String = "ZENTEREL IS CONNECTED"
    ''' <summary>
    ''' The marker the simulated recorder sends past the last record; it starts with an apostrophe,
    ''' as every dump header line does.
    ''' </summary>
    Private Const EndOfRecord As String = "'===END OF RECORD==="
    ''' <summary>
    ''' The sample flight from MEMORY.TXT beside the test assembly; most tests load it as the
    ''' recorder's memory and compare dumps and plots with it.
    ''' </summary>
    Private ReadOnly sample As String() = File.ReadAllLines(Path.Combine(Path.GetDirectoryName(GetType(RecorderTests).Assembly.Location), "MEMORY.TXT"))
    Private device As String
    Private form As GARVEVEL_APP

    ''' <summary>Starts the recorder in a new working folder, with a device folder holding the memory given.</summary>
    Private Function Start(memory As String(), Optional plugged As Boolean = True) As GARVEVEL_APP
        Dim work = NewFolder()
        ' Both folders exist before the window starts: Screenshot reads SCREENSHOTS and Download
        ' saves into DATA FILES.
        Directory.CreateDirectory(Path.Combine(work, "SCREENSHOTS"))
        Directory.CreateDirectory(Path.Combine(work, "DATA FILES"))
        Directory.SetCurrentDirectory(work)
        device = NewFolder()
        ' This file is the simulated recorder's memory, one record per line, with blank lines
        ' skipped.
        File.WriteAllLines(Path.Combine(device, "MEMORY.TXT"), memory)
        ' Unplugged, the variable names a path that the test never creates, so no device is found.
        Environment.SetEnvironmentVariable("ZENTEREL_DEVICE", If(plugged, device, device & ".absent"))
        form = New GARVEVEL_APP()
        form.Show()
        If plugged Then WaitFor(Function() form.Button_VEGA9.Text = Connected)
        Return form
    End Function

    ''' <summary>Closes the window's log (by its FormClosing) and reads it.</summary>
    Private Function Log() As String()
        ' Closing must succeed before TEMP.LOG, relative to the working folder, is read; blank
        ' lines are dropped, and the tests take lines starting S: as sent commands and R: as
        ' replies.
        Assert.True(Closing(form))
        Return File.ReadAllLines("TEMP.LOG").Where(Function(line) line <> "").ToArray()
    End Function

    ''' <summary>Downloads the memory into a file and returns its lines; stopAfter clicks STOP at that many records.</summary>
    Private Function Download(Optional stopAfter As Integer = 0) As String()
        Dim saved = Path.Combine(Directory.GetCurrentDirectory(), "DATA FILES", "dump.txt")
        form.RadioButton_DownloadMemory.Checked = True
        ' The file name and an OK are given before the click, and Unanswered must be 0 afterwards,
        ' so the download has to use both.
        Answer(saved, "OK")
        Dim stopper As New Windows.Forms.Timer With {.Interval = 20}
        AddHandler stopper.Tick, Sub()
                                     ' Matches once the status counts up to stopAfter; with
                                     ' stopAfter 0 STOP is never clicked.
                                     If stopAfter > 0 AndAlso form.Label_Status1.Text.StartsWith("DOWNLOAD " & stopAfter) Then form.Button_ReadStop.PerformClick()
                                 End Sub
        ' The timer ticks while Apply's click is still running, which is how STOP lands
        ' mid-download; it is disposed once the click returns so it cannot act on later steps.
        stopper.Start()
        form.Button_Apply.PerformClick()
        stopper.Dispose()
        Assert.Equal(0, Unanswered)
        Return File.ReadAllLines(saved)
    End Function

    ''' <summary>Opens a dump holding the lines given, then answers the dialogs that follow.</summary>
    Private Function OpenDump(lines As String(), ParamArray replies As String()) As String()
        ' A folder of its own for the dump, whose path is the first reply.
        Dim dump = Path.Combine(NewFolder(), "flight.txt")
        File.WriteAllLines(dump, lines)
        form.RadioButton_OpenFile.Checked = True
        Answer(dump)
        Answer(replies)
        form.Button_Apply.PerformClick()
        ' Only non-blank lines of the text box are returned.
        Return form.TextBox_Data.Lines.Where(Function(line) line <> "").ToArray()
    End Function

    <Fact>
    Public Sub Start_ConnectsToTheRecorderAndLogsTheHello()
        Run(Sub()
                Start(sample)
                Assert.Equal("ZENTEREL - MINI FLIGHT REGISTRATOR", form.Text)
                Assert.Equal("USB IS CONNECTED", form.Button_USB.Text)
                Assert.Equal(Color.Green, form.Button_VEGA9.BackColor)
                Dim lines = Log()
                ' The log opens with a header line starting with an apostrophe.
                Assert.StartsWith("'", lines(0))
                ' Empty R: lines are skipped; the first pair must be the hello 31 and the
                ' simulated recorder's reply 255.
                Assert.Equal({"S:31", "R:255"}, lines.Skip(1).Where(Function(line) line <> "R:").Take(2))
            End Sub)
    End Sub

    <Fact>
    Public Sub WithoutTheDevice_EveryDeviceJobSaysUsbIsNotConnected()
        Run(Sub()
                Start(sample, plugged:=False)
                For Each mode In {form.RadioButton_Settings, form.RadioButton_DownloadMemory, form.RadioButton_FormatMemory}
                    mode.Checked = True
                    ' Cleared before each click, so the assertion sees the text that click set and
                    ' not the previous one's.
                    form.Label_Status1.Text = ""
                    form.Button_Apply.PerformClick()
                    Assert.Equal("USB IS NOT CONNECTED", form.Label_Status1.Text)
                Next
                form.Label_Status1.Text = ""
                form.Button_LIVE.PerformClick()
                Assert.Equal("USB IS NOT CONNECTED", form.Label_Status1.Text)
                Assert.Equal("START", form.Button_LIVE.Text)
                ' No reply with content may appear in the log, so nothing came back from a device.
                Assert.DoesNotContain(Log(), Function(line) line.StartsWith("R:") AndAlso line <> "R:")
            End Sub)
    End Sub

    <Fact>
    Public Sub UnplugAndPlug_TheIndicatorsFollowTheDevice()
        Run(Sub()
                Start(sample)
                ' Moving the device folder away and back makes the device vanish and return; both
                ' indicators must follow each way.
                Directory.Move(device, device & ".away")
                WaitFor(Function() form.Button_USB.BackColor = Color.Brown AndAlso form.Button_VEGA9.BackColor = Color.Brown)
                Assert.Equal("USB IS NOT CONNECTED", form.Button_USB.Text)
                Directory.Move(device & ".away", device)
                WaitFor(Function() form.Button_USB.BackColor = Color.Green AndAlso form.Button_VEGA9.BackColor = Color.Green)
            End Sub)
    End Sub

    <Fact>
    Public Sub Settings_ApplyStoresTheSetupTimeAndReadShowsIt()
        Run(Sub()
                Start(sample)
                ' 0 follows 42 so a stored zero is checked too; the box is set to 7 before each
                ' read, so only a value read from the recorder passes.
                For Each stored In {"42", "0"}
                    form.RadioButton_Settings.Checked = True
                    form.TextBox_SetupTime.Text = stored
                    form.Button_Apply.PerformClick()
                    ' Apply returns the window to Main mode.
                    Assert.True(form.RadioButton_Main.Checked)
                    form.RadioButton_Settings.Checked = True
                    form.TextBox_SetupTime.Text = "7"
                    ' In the simulated recorder, 150 takes the next report's byte 1 as the setup
                    ' time and 100 answers with it.
                    form.Button_ReadStop.PerformClick()
                    Assert.Equal(stored, form.TextBox_SetupTime.Text)
                Next
                Assert.Contains("S:255", Log())
            End Sub)
    End Sub

    <Fact>
    Public Sub SetupTimeBox_TakesOnlyWholeNumbersFrom0To100()
        Run(Sub()
                Start(sample)
                form.RadioButton_Settings.Checked = True
                ' 101 and -1 lie outside 0 to 100 and abc is no number; each empties the box,
                ' while 100 itself is kept.
                For Each wrong In {"101", "-1", "abc"}
                    form.TextBox_SetupTime.Text = wrong
                    Assert.Equal("", form.TextBox_SetupTime.Text)
                Next
                form.TextBox_SetupTime.Text = "100"
                Assert.Equal("100", form.TextBox_SetupTime.Text)
                form.TextBox_SetupTime.Text = ""
                ' Apply with an empty box stops at NO SETUP TIME.
                form.Button_Apply.PerformClick()
                Assert.Equal("NO SETUP TIME", form.Label_Status1.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub Calibration_ApplyThenReadShowsTheFourValues()
        Run(Sub()
                Start(sample)
                form.RadioButton_Settings.Checked = True
                form.CheckBox_Y.Checked = True
                ' -1 and -1000 check that negative values survive: the simulated recorder keeps 24
                ' register bytes and reads them back as signed 16-bit pairs.
                Dim values = {"1000", "-1", "-1000", "300"}
                Dim boxes = {form.TextBox_0, form.TextBox_90, form.TextBox_180, form.TextBox_270}
                For index = 0 To 3
                    boxes(index).Text = values(index)
                Next
                ' In the simulated recorder each command from 180 to 203 names a register byte
                ' that the next report's byte 1 fills.
                form.Button_Apply_ACC.PerformClick()
                Assert.Equal(Connected, form.Button_VEGA9.Text)
                form.RadioButton_Settings.Checked = True
                form.CheckBox_Y.Checked = True
                For Each box In boxes
                    ' The boxes are emptied so the read has to refill them from the recorder.
                    box.Text = ""
                Next
                form.Button_Read_ACC.PerformClick()
                Assert.Equal(values, boxes.Select(Function(box) box.Text))
                ' a wrong value in any box sends nothing, so the recorder keeps all four
                form.TextBox_0.Text = "5"
                form.TextBox_90.Text = "x"
                form.Button_Apply_ACC.PerformClick()
                ' The status and the hidden progress bar show the apply stopped before sending.
                Assert.Equal("WRONG VALUE", form.Label_Status1.Text)
                Assert.False(form.ProgressBar_Main.Visible)
                form.Button_Read_ACC.PerformClick()
                Assert.Equal(values, boxes.Select(Function(box) box.Text))
                form.CheckBox_Y.Checked = False
                form.Button_Read_ACC.PerformClick()
                ' With no axis checked, reading is refused.
                Assert.Equal("SELECT AXIS", form.Label_Status1.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub AngleReading_RepeatsUntilUncheckedThenStops()
        Run(Sub()
                ' One record: the simulated recorder answers command 90 with ax times 1000,
                ' rounded, so 0.250 shows as 250.
                Start({"1;0.00;100000;20.00;0.250;-0.500;1.000"})
                form.RadioButton_Settings.Checked = True
                Dim stopper As New Windows.Forms.Timer With {.Interval = 50}
                AddHandler stopper.Tick, Sub()
                                             ' Unchecking from a timer is the way out, since
                                             ' setting CheckState below returns only when the
                                             ' reading loop ends.
                                             If form.TextBox_0.Text = "250" Then form.CheckBox_0.CheckState = CheckState.Unchecked
                                         End Sub
                stopper.Start()
                ' as a click does: a click sets CheckState
                form.CheckBox_0.CheckState = CheckState.Checked
                stopper.Dispose()
                Assert.Equal("250", form.TextBox_0.Text)
                form.CheckBox_X.Checked = False
                form.CheckBox_270.CheckState = CheckState.Checked
                ' With X unchecked no axis is left, so checking another angle is refused.
                Assert.Equal("SELECT AXIS", form.Label_Status1.Text)
                Dim sent = Log().Where(Function(line) line.StartsWith("S:")).ToArray()
                ' After the hello come 95, then 80, which steps the simulated live sample, then
                ' 90, the ax read.
                Assert.Equal({"S:95", "S:80", "S:90"}, sent.Skip(1).Take(3))
                ' The commands that end the session: 99, then 31 last.
                Assert.Equal({"S:99", "S:31"}, sent.Skip(sent.Length - 2))
            End Sub)
    End Sub

    <Fact>
    Public Sub DownloadMemory_SavesTheHeaderEveryRecordAndTheEndMarker()
        Run(Sub()
                Start(sample)
                Dim saved = Download()
                ' A dump is 36 header lines, each starting with an apostrophe, then every record,
                ' then the end marker: 37 lines plus one per record.
                Assert.All(saved.Take(36), Sub(line) Assert.StartsWith("'", line))
                Assert.Equal(sample, saved.Skip(36).Take(sample.Length))
                Assert.Equal(EndOfRecord, saved.Last())
                Assert.Equal(37 + sample.Length, saved.Length)
            End Sub)
    End Sub

    <Fact>
    Public Sub DownloadMemory_StopEndsItEarly()
        Run(Sub()
                Start(sample)
                Dim saved = Download(stopAfter:=100)
                ' STOP is clicked at 100 records, so between 100 and all but one record are saved,
                ' and the end marker is still written.
                Assert.InRange(saved.Length - 37, 100, sample.Length - 1)
                Assert.Equal(EndOfRecord, saved.Last())
            End Sub)
    End Sub

    <Fact>
    Public Sub FormatMemory_AsksThenEmptiesTheMemory()
        Run(Sub()
                Start(sample)
                form.RadioButton_FormatMemory.Checked = True
                Answer("Cancel")
                form.Button_Apply.PerformClick()
                ' Cancel leaves every line of the memory in place.
                Assert.Equal(sample.Length, File.ReadAllLines(Path.Combine(device, "MEMORY.TXT")).Length)
                form.RadioButton_FormatMemory.Checked = True
                Answer("OK")
                Dim statuses As New List(Of String)
                ' FORMAT DONE is overwritten before the click returns, so statuses keeps it.
                AddHandler form.Label_Status1.TextChanged, Sub() statuses.Add(form.Label_Status1.Text)
                ' In the simulated recorder, command 3 empties MEMORY.TXT.
                form.Button_Apply.PerformClick()
                Assert.Contains("FORMAT DONE", statuses)
                ' After formatting the dump holds only header lines and the end marker, which also
                ' starts with an apostrophe.
                Assert.All(Download(), Sub(line) Assert.StartsWith("'", line))
            End Sub)
    End Sub

    <Fact>
    Public Sub OpenFile_ShowsEachRecordWithItsAltitude()
        Run(Sub()
                Start(sample, plugged:=False)
                ' The header line is skipped and the end marker gives no line.
                Dim shown = OpenDump({"'header"}.Concat(sample).Concat({EndOfRecord}).ToArray())
                Assert.Equal(sample.Length, shown.Length)
                ' 101325 Pa is sea level: altitude 0; the fields follow as n;t;p;T;altitude;ax;ay;az;
                Assert.Equal("1;0.00;101325;20.00;0;-0.005;0.010;0.993;", shown(0))
                Dim apogee = sample(104).Split(";"c)
                ' Altitude is (T + 273.15) / -0.0065 * ((p / 101325) ^ 0.1902632 - 1), rounded to
                ' two places: 101325 Pa gives 0 at any T, and 100000 Pa at 20.00 gives about 112.8
                ' m.
                Dim altitude = Math.Round((CDbl(apogee(3)) + 273.15) / -0.0065 * ((CDbl(apogee(2)) / 101325) ^ 0.1902632 - 1), 2)
                Assert.Equal(altitude.ToString(), shown(104).Split(";"c)(4))
            End Sub)
    End Sub

    <Fact>
    Public Sub OpenFile_RefusesAnEmptyFileAndAFullTextBox()
        Run(Sub()
                Start(sample, plugged:=False)
                ' An empty dump shows nothing and is refused with one message, answered OK.
                Assert.Empty(OpenDump({}, "OK"))
                Assert.Equal(0, Unanswered)
                form.TextBox_Data.Text = "kept"
                form.RadioButton_OpenFile.Checked = True
                ' Only an OK is given, no file name, and the text already in the box must stay.
                Answer("OK")
                form.Button_Apply.PerformClick()
                Assert.Equal("kept", form.TextBox_Data.Text)
            End Sub)
    End Sub

    ''' <summary>Opens the sample flight and plots it.</summary>
    Private Sub Plot()
        Start(sample, plugged:=False)
        ' No header line here, only the records and the end marker.
        OpenDump(sample.Concat({EndOfRecord}).ToArray())
        form.Button_PLOT.PerformClick()
    End Sub

    <Fact>
    Public Sub Plot_DrawsTheFiveChartsTheFiguresAndTheMarkers()
        Run(Sub()
                Plot()
                For Each chart In {form.Chart_ALT, form.Chart_PRE, form.Chart_VEL, form.Chart_ACC, form.Chart_TMP}
                    ' Every series of each of the five charts has one point fewer than the
                    ' records.
                    Assert.All(chart.Series, Sub(line) Assert.Equal(sample.Length - 1, line.Points.Count))
                Next
                Dim altitude = form.Chart_ALT.Series("ALT_PRE").Points
                Dim apogee = altitude.Max(Function(point) point.YValue)
                ' The sample flight's apogee lies between 400 and 480 m, and ALmax shows it with
                ' one decimal.
                Assert.InRange(apogee, 400, 480)
                Assert.Equal("ALmax=" & apogee.ToString("F1") & "m", form.Label_ALmax.Text)
                ' Substring(5) skips the label's first five characters and the unit is trimmed: G
                ' max between 6 and 8 g, ascent time between 9 and 11 s.
                Assert.InRange(CDbl(form.Label_Gmax.Text.Substring(5).TrimEnd("g"c)), 6, 8)
                Assert.InRange(CDbl(form.Label_Tasc.Text.Substring(5).TrimEnd("s"c)), 9, 11)
                ' Exactly three altitude points carry a label, one for each marker.
                Assert.Equal({"Burn Out", "G max", "V max"}, altitude.Where(Function(point) point.Label <> "").Select(Function(point) point.Label).OrderBy(Function(label) label))
                ' Visual Basic strings have no escapes, so \n stays a backslash and an n; #VALX
                ' and #VALY{N1} are chart keywords for the point's x and its y with one decimal.
                Assert.Equal("#1\nAltitude\n#VALX s\n#VALY{N1} m", altitude(0).ToolTip)
            End Sub)
    End Sub

    <Fact>
    Public Sub Plot_TakesTheRangeBoxesAndRefusesWrongOnes()
        Run(Sub()
                Plot()
                form.TextBox_Ymin.Text = "-10"
                form.TextBox_Ymax.Text = "500"
                form.TextBox_Xmin.Text = "10"
                form.TextBox_Xmax.Text = "200"
                form.Button_PLOT.PerformClick()
                Assert.Equal(500, form.Chart_ALT.ChartAreas("ALT").AxisY.Maximum)
                Assert.Equal(-10, form.Chart_ALT.ChartAreas("ALT").AxisY.Minimum)
                ' Xmin 10 and Xmax 200 keep x values 10 to 200, both ends included: 191 points.
                Assert.Equal(191, form.Chart_ALT.Series("ALT_PRE").Points.Count)
                ' Tab 2 is the velocity chart, so the next range goes to VEL only while PRE keeps
                ' an automatic axis (NaN).
                form.TabControl1.SelectedIndex = 2
                form.TextBox_Ymin.Text = "0"
                form.TextBox_Ymax.Text = "50"
                form.Button_PLOT.PerformClick()
                Assert.Equal({0.0, 50.0}, {form.Chart_VEL.ChartAreas("VEL").AxisY.Minimum, form.Chart_VEL.ChartAreas("VEL").AxisY.Maximum})
                Assert.True(Double.IsNaN(form.Chart_PRE.ChartAreas("PRE").AxisY.Maximum))
                ' Ymin 600 above Ymax 50 is refused: both boxes are cleared and the altitude chart
                ' is left empty.
                form.TextBox_Ymin.Text = "600"
                form.Button_PLOT.PerformClick()
                Assert.Equal({"", ""}, {form.TextBox_Ymin.Text, form.TextBox_Ymax.Text})
                Assert.Empty(form.Chart_ALT.Series("ALT_PRE").Points)
                ' An Xmax equal to the record count is refused the same way, clearing both X
                ' boxes.
                form.TextBox_Xmax.Text = sample.Length.ToString()
                form.Button_PLOT.PerformClick()
                Assert.Equal({"", ""}, {form.TextBox_Xmin.Text, form.TextBox_Xmax.Text})
                Assert.Empty(form.Chart_ALT.Series("ALT_PRE").Points)
                ' 0 and 41 are out of the filter factor's range and x is no number; each empties
                ' the box.
                For Each wrong In {"0", "41", "x"}
                    form.TextBox_FilterFactor.Text = wrong
                    Assert.Equal("", form.TextBox_FilterFactor.Text)
                Next
                form.TextBox_FilterSpeed.Text = "-2"
                Assert.Equal("", form.TextBox_FilterSpeed.Text)
                ' a wrong entry keeps each filter's last good value, not the one another box parsed
                Dim filters = {form.TextBox_FilterFactor, form.TextBox_FilterSpeed, form.TextBox_FilterAcceleration}
                For Each box In filters
                    box.Text = "5"
                Next
                form.TextBox_Xmin.Text = "30"
                For Each box In filters
                    box.Text = "x"
                Next
                ' Read by reflection: each field must still hold 5 after its box got x.
                Assert.All({"FilterFactor", "SpeedFactor", "AccelerationFactor"}, Sub(name) Assert.Equal(5, GetType(GARVEVEL_APP).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form)))
            End Sub)
    End Sub

    <Fact>
    Public Sub ChartCheckBoxes_HideAndShowTheirLines()
        Run(Sub()
                Plot()
                Dim altitude = form.Chart_ALT.Series("ALT_PRE")
                Dim marked = altitude.Points.Where(Function(point) point.Label <> "").ToList()
                form.CheckBox1.Checked = False
                ' Unchecking makes the line transparent (alpha 0) and blanks the marker labels;
                ' checking again restores blue and the labels.
                Assert.Equal(0, altitude.Color.A)
                Assert.All(marked, Sub(point) Assert.Equal("", point.Label))
                form.CheckBox1.Checked = True
                Assert.Equal(Color.Blue, altitude.Color)
                Assert.All(marked, Sub(point) Assert.NotEqual("", point.Label))
                For Each pair In {(form.CheckBox2, "ALT_ACC", form.Chart_ALT), (form.CheckBox3, "ALT_AVG", form.Chart_ALT), (form.CheckBoxX, "ACCX", form.Chart_ACC),
                                  (form.CheckBoxY, "ACCY", form.Chart_ACC), (form.CheckBoxZ, "ACCZ", form.Chart_ACC), (form.CheckBox3D, "ACC_3D", form.Chart_ACC)}
                    Dim line = pair.Item3.Series(pair.Item2)
                    ' Each line's color is kept so checking again must restore that same color.
                    Dim shown = line.Color
                    pair.Item1.Checked = False
                    Assert.Equal(0, line.Color.A)
                    pair.Item1.Checked = True
                    Assert.Equal(shown, line.Color)
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub Live_ShowsEachSampleAndTheAltitudeFromTheFirst()
        Run(Sub()
                Start({"1;0.00;100000;20.00;0.250;-0.500;1.000", "2;0.10;99000;19.00;0.000;0.000;2.000"})
                form.Button_LIVE.PerformClick()
                Assert.Equal("STOP", form.Button_LIVE.Text)
                WaitFor(Function() form.TextBox_Data.Lines.Count(Function(line) line <> "") = 1)
                ' First sample: 3D acceleration is sqrt(0.25² + 0.5² + 1²) = 1.146, shown as 1.15;
                ' the simulated recorder gives pressure divided by 1000, so 100000 Pa shows as
                ' 100.00.
                Assert.Equal({"0.250", "1.15", "100.00", "20.00"}, {form.Label_ACCX.Text, form.Label_ACC_3D.Text, form.Label_PRE.Text, form.Label_TMP.Text})
                WaitFor(Function() form.TextBox_Data.Lines.Count(Function(line) line <> "") = 2)
                ' Second line: ax, ay, az come back as 0.000;0.000;2.000 from values sent times
                ' 1000, then pressure 99 and temperature 19.00.
                Assert.Equal("0.000;0.000;2.000;99;19.00;", form.TextBox_Data.Lines(1))
                ' The 1000 Pa drop from the first sample gives between 80 and 90 m.
                Assert.InRange(CDbl(form.Label_ALT.Text), 80, 90)
                form.Button_LIVE.PerformClick()
                Assert.Equal("START", form.Button_LIVE.Text)
                ' The text box holds data, so closing asks and this OK lets it close.
                Answer("OK")
                Dim sent = Log().Where(Function(line) line.StartsWith("S:")).ToArray()
                Assert.Equal({"S:99", "S:31"}, sent.Skip(sent.Length - 2))
            End Sub)
    End Sub

    <Fact>
    Public Sub Screenshot_SavesAJpegOfTheWindow()
        Run(Sub()
                Start(sample, plugged:=False)
                form.Button_Screenshot.PerformClick()
                Dim shot = Directory.GetFiles("SCREENSHOTS").Single()
                ' The name must be ZENTEREL_, two groups of three numbers, then .jpg.
                Assert.Matches("ZENTEREL_\d+-\d+-\d+_\d+-\d+-\d+\.jpg$", shot)
                Using image = Drawing.Image.FromFile(shot)
                    Assert.Equal(ImageFormat.Jpeg.Guid, image.RawFormat.Guid)
                    ' The image must be JPEG and the size of the whole window.
                    Assert.Equal(form.Size, image.Size)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub ResetAll_ReturnsToTheFirstStateAndConnectsAgain()
        Run(Sub()
                Plot()
                form.TextBox_Ymax.Text = "300"
                ' Plot started unplugged, so the variable is pointed at the device folder before
                ' reset, which must then connect.
                Environment.SetEnvironmentVariable("ZENTEREL_DEVICE", device)
                form.Button_ResetAll.PerformClick()
                ' Reset empties the data, the range boxes, the labels and the charts, and the axes
                ' go back to automatic (NaN).
                Assert.Equal("", form.TextBox_Data.Text)
                Assert.Equal("", form.TextBox_Ymax.Text)
                Assert.Equal("ALmax=", form.Label_ALmax.Text)
                Assert.Empty(form.Chart_ALT.Series("ALT_PRE").Points)
                Assert.True(Double.IsNaN(form.Chart_ALT.ChartAreas("ALT").AxisY.Maximum))
                Assert.True(form.RadioButton_Main.Checked)
                WaitFor(Function() form.Button_USB.BackColor = Color.Green AndAlso form.Button_VEGA9.Text = Connected)
            End Sub)
    End Sub

    <Fact>
    Public Sub Close_AsksWhileTheTextBoxHoldsDataThenSaysGoodbye()
        Run(Sub()
                Start(sample)
                form.TextBox_Data.Text = "data"
                Answer("Cancel")
                ' Cancel keeps the window open and puts it back in Main mode.
                Assert.False(Closing(form))
                Assert.True(form.RadioButton_Main.Checked)
                Answer("OK")
                Dim lines = Log()
                Assert.Equal("S:31", lines.Last(Function(line) line.StartsWith("S:")))
                ' 31 is sent twice: as the hello at start and as the last command on closing.
                Assert.Equal(2, lines.Count(Function(line) line = "S:31"))
            End Sub)
    End Sub

    <Fact>
    Public Sub LogOver5MB_AsksToClearIt()
        Run(Sub()
                For Each reply In {"Cancel", "OK"}
                    Dim work = NewFolder()
                    ' A 6 MB line makes TEMP.LOG larger than 5 MB before the window starts.
                    File.WriteAllLines(Path.Combine(work, "TEMP.LOG"), {New String("x"c, 6 * 1024 * 1024)})
                    Directory.SetCurrentDirectory(work)
                    Environment.SetEnvironmentVariable("ZENTEREL_DEVICE", Nothing)
                    Answer(reply)
                    form = New GARVEVEL_APP()
                    form.Show()
                    ' The question comes up at start, so its reply is used by the time Show
                    ' returns.
                    Assert.Equal(0, Unanswered)
                    Dim lines = Log()
                    ' OK clears the old log, leaving the new header and one more line; Cancel
                    ' keeps the 6 MB line first.
                    If reply = "OK" Then
                        Assert.StartsWith("'", lines(0))
                        Assert.Equal(2, lines.Length)
                    Else
                        Assert.Equal(6 * 1024 * 1024, lines(0).Length)
                    End If
                Next
                ' a log that cannot be opened is said once, and the window still closes
                Dim locked = NewFolder()
                ' A folder named TEMP.LOG cannot be opened as a file; the one message about it is
                ' answered OK, and closing must still succeed.
                Directory.CreateDirectory(Path.Combine(locked, "TEMP.LOG"))
                Directory.SetCurrentDirectory(locked)
                Answer("OK")
                form = New GARVEVEL_APP()
                form.Show()
                Assert.Equal(0, Unanswered)
                Assert.True(Closing(form))
            End Sub)
    End Sub
End Class
