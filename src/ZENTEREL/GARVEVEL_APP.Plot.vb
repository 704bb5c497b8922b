' Turns the flight log in dt_flight into derived columns, then into chart series and summary
' labels, when the plot button is clicked. The handler checks the Y range first and rewrites the
' table in place: relative and smoothed readings, the acceleration magnitude, two speed estimates,
' an integrated altitude, a descent flag and two spike filters. It then checks the X range as row
' indices, scans that range for apex, peak speed, peak g and burnout, and plots rows Xmin to Xmax
' against time measured from row Xmin. Each stage reads columns written by earlier stages, so the
' loops must keep their order. Working values such as window, the temp accumulators, marker, i, j
' and the result arrays are declared outside this method and shared across the stages; the
' non-empty path resets the ones it reads before use.
Imports System.Math
Imports System.Security.Permissions
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Drawing2D
Namespace ZENTEREL
Partial Public Class GARVEVEL_APP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A Y-range error returns before any table column is touched. An X-range error returns after
    ''' the derived columns have already been rewritten. In both cases the series are left empty,
    ''' because they are cleared before either check.
    ''' </summary>
    Private Sub Button_PLOT_Click(sender As Object, e As EventArgs) Handles Button_PLOT.Click

        Try
            ' The moving-average width is the absolute value of the typed integer, so -4 acts as
            ' 4. Text that does not parse falls back to 1, which makes each smoothed column equal
            ' to its source column.
            window = Abs(Integer.Parse(TextBox_FilterFactor.Text))
        Catch ex As Exception
            window = 1
            TextBox_FilterFactor.Text = 1
        End Try

        ' Every series is emptied on each click so points from an earlier plot never mix with this
        ' one. The chart loop below also needs the series to start empty, because it addresses
        ' points by j counting from 0.
        Chart_ALT.Series("ALT_PRE").Points.Clear()
        Chart_ALT.Series("ALT_ACC").Points.Clear()
        Chart_ALT.Series("ALT_AVG").Points.Clear()
        Chart_TMP.Series("TMP").Points.Clear()
        Chart_PRE.Series("PRE").Points.Clear()
        Chart_VEL.Series("VEL_ACC").Points.Clear()
        Chart_VEL.Series("VEL_PRE").Points.Clear()
        Chart_ACC.Series("ACCX").Points.Clear()
        Chart_ACC.Series("ACCY").Points.Clear()
        Chart_ACC.Series("ACCZ").Points.Clear()
        Chart_ACC.Series("ACC_3D").Points.Clear()
        ' Both limits are reset, so a blank box on this click does not reuse the limit from an
        ' earlier click.
        Ymax = 0
        Ymin = 0

        ' A blank box leaves its limit at 0, and the pair 0/0 is read later as no manual range.
        ' NumberStyles.Any accepts signs, thousands separators and surrounding spaces, but a value
        ' with a fractional part such as 12.5 still throws for Integer and lands in the Catch.
        If TextBox_Ymin.Text <> "" Then

            Try
                Ymin = Integer.Parse(TextBox_Ymin.Text, Globalization.NumberStyles.Any)


            Catch ex As Exception
                ' A new balloon ToolTip is made for each error and shown for 2500 ms at 80 pixels
                ' above the box's top-left corner.
                Dim tp As New ToolTip
                tp.IsBalloon = True
                tp.UseFading = True
                tp.ToolTipIcon = ToolTipIcon.Error
                tp.ToolTipTitle = "ONLY USE INTEGERS"
                tp.Show("Style is not an Integer value", TextBox_Ymin, New Point(0, -80), 2500)
                TextBox_Ymin.Text = ""
                Ymin = 0
                Exit Sub
            End Try
        End If

        If TextBox_Ymax.Text <> "" Then

            Try
                Ymax = Integer.Parse(TextBox_Ymax.Text, Globalization.NumberStyles.Any)


            Catch ex As Exception
                Dim tp As New ToolTip
                tp.IsBalloon = True
                tp.UseFading = True
                tp.ToolTipIcon = ToolTipIcon.Error
                tp.ToolTipTitle = "ONLY USE INTEGERS"
                tp.Show("Style is not an Integer value", TextBox_Ymax, New Point(0, -80), 2500)
                TextBox_Ymax.Text = ""
                Ymax = 0
                Exit Sub
            End Try
        End If

        ' Once either limit is non-zero, both take part. Typing only Ymin = 50 leaves Ymax at 0,
        ' so the test 0 <= 50 fails and both boxes are cleared.
        If Ymin <> 0 Or Ymax <> 0 Then
            If Ymax <= Ymin Then
                Dim tp As New ToolTip
                tp.IsBalloon = True
                tp.UseFading = True
                tp.ToolTipIcon = ToolTipIcon.Error
                tp.ToolTipTitle = "WRONG VALUE"
                tp.Show("Ymin should be less than Ymax", TextBox_Ymin, New Point(0, -80), 2500)
                TextBox_Ymin.Text = ""
                Dim tpMax As New ToolTip
                tpMax.IsBalloon = True
                tpMax.UseFading = True
                tpMax.ToolTipIcon = ToolTipIcon.Error
                tpMax.ToolTipTitle = "WRONG VALUE"
                tpMax.Show("Ymax should be more than Ymin", TextBox_Ymax, New Point(0, -80), 2500)
                TextBox_Ymax.Text = ""
                Ymax = 0
                Ymin = 0
                Exit Sub
            End If
        End If


        ' The manual range applies only to the chart on the selected tab (indices 0 to 4). Every
        ' other chart goes back to automatic scaling, where NaN means the limit is computed from
        ' the data. Tab 5 (THRUST) holds no chart, so all charts autoscale.
        If Ymin <> 0 Or Ymax <> 0 Then
            If TabControl1.SelectedIndex = 0 Then
                Chart_ALT.ChartAreas("ALT").AxisY.Maximum = Ymax
                Chart_ALT.ChartAreas("ALT").AxisY.Minimum = Ymin
            Else
                Chart_ALT.ChartAreas("ALT").AxisY.Maximum = Double.NaN
                Chart_ALT.ChartAreas("ALT").AxisY.Minimum = Double.NaN

                ' With IsStartedFromZero off, the automatic range fits the data instead of
                ' stretching down to 0; altitudes of 300–350 m scale around that band.
                ' RecalculateAxesScale applies the NaN limits right away.
                Chart_ALT.ChartAreas("ALT").AxisY.IsStartedFromZero = False
                Chart_ALT.ChartAreas("ALT").RecalculateAxesScale()

            End If

            If TabControl1.SelectedIndex = 4 Then
                Chart_PRE.ChartAreas("PRE").AxisY.Maximum = Ymax
                Chart_PRE.ChartAreas("PRE").AxisY.Minimum = Ymin
            Else
                Chart_PRE.ChartAreas("PRE").AxisY.Maximum = Double.NaN
                Chart_PRE.ChartAreas("PRE").AxisY.Minimum = Double.NaN

                Chart_PRE.ChartAreas("PRE").AxisY.IsStartedFromZero = False
                Chart_PRE.ChartAreas("PRE").RecalculateAxesScale()
            End If

            If TabControl1.SelectedIndex = 2 Then
                Chart_VEL.ChartAreas("VEL").AxisY.Maximum = Ymax
                Chart_VEL.ChartAreas("VEL").AxisY.Minimum = Ymin
            Else
                Chart_VEL.ChartAreas("VEL").AxisY.Maximum = Double.NaN
                Chart_VEL.ChartAreas("VEL").AxisY.Minimum = Double.NaN
                Chart_VEL.ChartAreas("VEL").AxisY.IsStartedFromZero = False

                Chart_VEL.ChartAreas("VEL").RecalculateAxesScale()
            End If

            If TabControl1.SelectedIndex = 1 Then
                Chart_ACC.ChartAreas("ACC").AxisY.Maximum = Ymax
                Chart_ACC.ChartAreas("ACC").AxisY.Minimum = Ymin
            Else
                Chart_ACC.ChartAreas("ACC").AxisY.Maximum = Double.NaN
                Chart_ACC.ChartAreas("ACC").AxisY.Minimum = Double.NaN

                Chart_ACC.ChartAreas("ACC").AxisY.IsStartedFromZero = False
                Chart_ACC.ChartAreas("ACC").RecalculateAxesScale()
            End If


            If TabControl1.SelectedIndex = 3 Then
                Chart_TMP.ChartAreas("TMP").AxisY.Maximum = Ymax
                Chart_TMP.ChartAreas("TMP").AxisY.Minimum = Ymin
            Else
                Chart_TMP.ChartAreas("TMP").AxisY.Maximum = Double.NaN
                Chart_TMP.ChartAreas("TMP").AxisY.Minimum = Double.NaN

                Chart_TMP.ChartAreas("TMP").AxisY.IsStartedFromZero = False
                Chart_TMP.ChartAreas("TMP").RecalculateAxesScale()
            End If

        End If

        ' With no manual range, every chart area goes back to automatic limits, which undoes a
        ' range left from an earlier click.
        If Ymax = 0 And Ymin = 0 Then
            Chart_ALT.ChartAreas("ALT").AxisY.Maximum = Double.NaN
            Chart_ALT.ChartAreas("ALT").AxisY.Minimum = Double.NaN
            Chart_TMP.ChartAreas("TMP").AxisY.Maximum = Double.NaN
            Chart_TMP.ChartAreas("TMP").AxisY.Minimum = Double.NaN
            Chart_PRE.ChartAreas("PRE").AxisY.Maximum = Double.NaN
            Chart_PRE.ChartAreas("PRE").AxisY.Minimum = Double.NaN
            Chart_VEL.ChartAreas("VEL").AxisY.Maximum = Double.NaN
            Chart_VEL.ChartAreas("VEL").AxisY.Minimum = Double.NaN
            Chart_ACC.ChartAreas("ACC").AxisY.Maximum = Double.NaN
            Chart_ACC.ChartAreas("ACC").AxisY.Minimum = Double.NaN

            Chart_ALT.ChartAreas("ALT").AxisY.IsStartedFromZero = False
            Chart_PRE.ChartAreas("PRE").AxisY.IsStartedFromZero = False
            Chart_VEL.ChartAreas("VEL").AxisY.IsStartedFromZero = False
            Chart_ACC.ChartAreas("ACC").AxisY.IsStartedFromZero = False
            Chart_TMP.ChartAreas("TMP").AxisY.IsStartedFromZero = False

            Chart_ALT.ChartAreas("ALT").RecalculateAxesScale()
            Chart_TMP.ChartAreas("TMP").RecalculateAxesScale()
            Chart_PRE.ChartAreas("PRE").RecalculateAxesScale()
            Chart_VEL.ChartAreas("VEL").RecalculateAxesScale()
            Chart_ACC.ChartAreas("ACC").RecalculateAxesScale()
        End If


        ' Nine loops below call ProgressBarIncrease at most once per row each, so their total
        ' stays within this maximum of ten steps per row.
        ProgressBar_Main.Maximum = 10 * dt_flight.Rows.Count
        ProgressBar_Main.Value = 0
        ProgressBar_Main.Visible = True
        Label_Status1.Text = "PROCESSING DATA"
        ' An empty table jumps straight to ShowFigures, which skips the chart markers. The result
        ' labels are still written from whatever the arrays hold.
        If dt_flight.Rows.Count = 0 Then GoTo ShowFigures 'SKIP CALCULATIONS IF NO DATA

        'REMOVE INITIAL OFFSET - COMMENT THIS CODE FOR THE CUSTOM OFFSET FLIGHTS
        For i = 0 To dt_flight.Rows.Count - 1
            ' Column 7 is column 6 relative to the first row. If row 0 reads 312 and row i reads
            ' 350, column 7 of row i is 38, and row 0 itself is always 0.
            dt_flight.Rows(i).Item(7) = dt_flight.Rows(i).Item(6) - dt_flight.Rows(0).Item(6)
            ProgressBarIncrease()
        Next

        '---------FILTER CALCULATIONS---------

        For i = 0 To dt_flight.Rows.Count - 1 ' EXT/AVG FILTER

            'EXT

            If dt_flight.Rows.Count <= window Then
                ' Exactly one of three branches picks the averaging span for row i. A table no
                ' longer than the window always averages from i to the last row. A full window is
                ' used when i + window <= Count − 1, and otherwise the span shrinks to the rows
                ' left. Example: window 4 and 10 rows give full windows for i = 0..5 and tail
                ' spans of 4, 3, 2 and 1 rows for i = 6..9.
                tempf = 0
                tempft = 0
                tempfp = 0
                tempax = 0
                tempay = 0
                tempaz = 0
                For k = i To dt_flight.Rows.Count - 1
                    tempf = tempf + dt_flight.Rows(k).Item(7)
                    tempft = tempft + dt_flight.Rows(k).Item(5)
                    tempfp = tempfp + dt_flight.Rows(k).Item(4)

                    tempax = tempax + dt_flight.Rows(k).Item(12)
                    tempay = tempay + dt_flight.Rows(k).Item(13)
                    tempaz = tempaz + dt_flight.Rows(k).Item(14)
                Next
                ' Dividing by Count − i, the number of rows summed, gives a true mean of the
                ' shorter span. With window 16, 10 rows and i = 7, rows 7, 8 and 9 are summed and
                ' divided by 3.
                tempf = tempf / (dt_flight.Rows.Count - i)
                tempft = tempft / (dt_flight.Rows.Count - i)
                tempfp = tempfp / (dt_flight.Rows.Count - i)
                tempax = tempax / (dt_flight.Rows.Count - i)
                tempay = tempay / (dt_flight.Rows.Count - i)
                tempaz = tempaz / (dt_flight.Rows.Count - i)
            End If

            'AVG
            If dt_flight.Rows.Count > window And i + window <= dt_flight.Rows.Count - 1 Then
                tempf = 0
                tempft = 0
                tempfp = 0
                tempax = 0
                tempay = 0
                tempaz = 0
                ' The window runs forward from row i, so each smoothed value looks ahead instead
                ' of being centred. A step in the raw data shows up to window − 1 rows before the
                ' row where it happens.
                For k = i To i + (window - 1)
                    tempf = tempf + dt_flight.Rows(k).Item(7)
                    tempft = tempft + dt_flight.Rows(k).Item(5)
                    tempfp = tempfp + dt_flight.Rows(k).Item(4)

                    tempax = tempax + dt_flight.Rows(k).Item(12)
                    tempay = tempay + dt_flight.Rows(k).Item(13)
                    tempaz = tempaz + dt_flight.Rows(k).Item(14)

                Next
                tempf = tempf / window
                tempft = tempft / window
                tempfp = tempfp / window

                tempax = tempax / window
                tempay = tempay / window
                tempaz = tempaz / window

            End If

            ' EXT
            If dt_flight.Rows.Count > window And i + window > dt_flight.Rows.Count - 1 Then
                tempf = 0
                tempft = 0
                tempfp = 0
                tempax = 0
                tempay = 0
                tempaz = 0
                For k = i To dt_flight.Rows.Count - 1
                    tempf = tempf + dt_flight.Rows(k).Item(7)
                    tempft = tempft + dt_flight.Rows(k).Item(5)
                    tempfp = tempfp + dt_flight.Rows(k).Item(4)

                    tempax = tempax + dt_flight.Rows(k).Item(12)
                    tempay = tempay + dt_flight.Rows(k).Item(13)
                    tempaz = tempaz + dt_flight.Rows(k).Item(14)

                Next
                tempf = tempf / (dt_flight.Rows.Count - i)
                tempft = tempft / (dt_flight.Rows.Count - i)
                tempfp = tempfp / (dt_flight.Rows.Count - i)

                tempax = tempax / (dt_flight.Rows.Count - i)
                tempay = tempay / (dt_flight.Rows.Count - i)
                tempaz = tempaz / (dt_flight.Rows.Count - i)
            End If

            ' The column pairs are 7→8, 5→9 and 4→10. Since exactly one branch reset and refilled
            ' the temps, each row gets only its own span's means.
            dt_flight.Rows(i).Item(8) = tempf
            dt_flight.Rows(i).Item(9) = tempft
            dt_flight.Rows(i).Item(10) = tempfp


            ' NEW FILTERED ACCELERATION
            dt_flight.Rows(i).Item(15) = tempax
            dt_flight.Rows(i).Item(16) = tempay
            dt_flight.Rows(i).Item(17) = tempaz
            ProgressBarIncrease()
        Next
        'ACCELERATION VECTOR
        For i = 0 To dt_flight.Rows.Count - 1 'ACCELERATION CALCULATOR
            ' Column 18 is the magnitude of the filtered acceleration vector, √(x²+y²+z²), in g,
            ' negative when x+y+z is negative, as while drag slows the rocket after burnout.
            ' Example: (0, 0, 1) gives 1 and (0, 0, -0.8) gives -0.8.
            tempf = ((dt_flight.Rows(i).Item(15)) ^ 2 + (dt_flight.Rows(i).Item(16)) ^ 2 + (dt_flight.Rows(i).Item(17)) ^ 2) ^ 0.5
            If Double.Parse(dt_flight.Rows(i).Item(15)) + Double.Parse(dt_flight.Rows(i).Item(16)) + Double.Parse(dt_flight.Rows(i).Item(17)) >= 0 Then
                dt_flight.Rows(i).Item(18) = tempf

            Else
                dt_flight.Rows(i).Item(18) = -tempf
            End If
        Next
        'SPEED CALCULATION
        dt_flight.Rows(0).Item(19) = 0
        ' SPEED IS NUMBER BASED ON G ACCELERATION,REALLY AS NO DIRECT SPEED DATA FROM BOARD
        For i = 1 To dt_flight.Rows.Count - 1
            ' Column 19 integrates (|a| − 1 g) × 9.80665 × dt, with dt taken from column 1, so a
            ' reading of 1 g adds nothing. Example: 3 g over 0.1 s adds 1.96 m/s. Abs wraps the
            ' whole sum, so when the speed would cross below zero it reflects instead: 0.5 − 0.98
            ' gives 0.48.
            dt_flight.Rows(i).Item(19) = Abs(dt_flight.Rows(i - 1).Item(19) + (Abs(Double.Parse(dt_flight.Rows.Item(i).Item(18))) - 1) * 9.80665 * (Double.Parse(dt_flight.Rows.Item(i).Item(1)) - Double.Parse(dt_flight.Rows.Item(i - 1).Item(1))))
        Next

        ' CMP function
        dt_flight.Rows(0).Item(20) = 0
        ' marker latches: once it is set to 1 it is never cleared, so every later row in column 20
        ' is flagged too.
        marker = 0

        ' Stopping at Count − 3 keeps row i + 2 inside the table.
        For i = 1 To dt_flight.Rows.Count - 3
            ' Row i is the first row flagged when the magnitude one row back is under 0.2 g and
            ' the one two rows ahead is over 0.6 g. Rows before it stay 0.
            If dt_flight.Rows(i - 1).Item(18) < 0.2 And dt_flight.Rows(i + 2).Item(18) > 0.6 And marker = 0 Then
                marker = 1
            End If
            dt_flight.Rows(i).Item(20) = marker

        Next

        ' The last two rows copy the flag from row Count−3. A flight of one or two rows copies
        ' row 0's 0 instead.
        dt_flight.Rows(Math.Max(dt_flight.Rows.Count - 2, 0)).Item(20) = dt_flight.Rows(Math.Max(dt_flight.Rows.Count - 3, 0)).Item(20)
        dt_flight.Rows(dt_flight.Rows.Count - 1).Item(20) = dt_flight.Rows(Math.Max(dt_flight.Rows.Count - 3, 0)).Item(20)


        dt_flight.Rows(0).Item(21) = 0

        ' Column 21 integrates the column 19 speed over time. Distance is added while column 20 is
        ' 0 and subtracted once it is 1, because column 19 holds only magnitudes. Example: 20 m/s
        ' over a 0.1 s step adds or removes 2 m.
        For i = 1 To dt_flight.Rows.Count - 1
            If dt_flight.Rows(i).Item(20) = 0 Then
                dt_flight.Rows(i).Item(21) = dt_flight.Rows(i - 1).Item(21) + Abs(Double.Parse(dt_flight.Rows.Item(i).Item(19))) * (Double.Parse(dt_flight.Rows.Item(i).Item(1)) - Double.Parse(dt_flight.Rows.Item(i - 1).Item(1)))
            Else
                dt_flight.Rows(i).Item(21) = dt_flight.Rows(i - 1).Item(21) - Abs(Double.Parse(dt_flight.Rows.Item(i).Item(19))) * (Double.Parse(dt_flight.Rows.Item(i).Item(1)) - Double.Parse(dt_flight.Rows.Item(i - 1).Item(1)))
            End If
        Next
        ' Negative totals are clipped only after the integration, so the clipping does not feed
        ' back into later rows. A running −3 m still enters the next row's sum, and only the
        ' stored value shows 0.
        For i = 0 To dt_flight.Rows.Count - 1
            If dt_flight.Rows(i).Item(21) < 0 Then
                dt_flight.Rows(i).Item(21) = 0
            End If
        Next

        'AVG filter IMPLEMENTATION
        For i = 0 To dt_flight.Rows.Count - 1
            ' Column 22 is the plain mean of the integrated altitude and the smoothed relative
            ' altitude: 100 m and 110 m give 105 m.
            dt_flight.Rows(i).Item(22) = (Double.Parse(dt_flight.Rows(i).Item(21)) + Double.Parse(dt_flight.Rows(i).Item(8))) / 2
        Next

        '---------FILTER CALCULATIONS---------

        'CALCULATING SPEED
        dt_flight.Rows(0).Item(11) = 0
        For i = 1 To dt_flight.Rows.Count - 1
            ' time_stamp is only this row's own step, not the span of the averaging window.
            time_stamp = Double.Parse(dt_flight.Rows.Item(i).Item(1)) - Double.Parse(dt_flight.Rows.Item(i - 1).Item(1))
            ' The user's width has already been used above. From here window is fixed at 16 rows
            ' and keeps that value until the next click parses the text box again.
            window = 16

            If dt_flight.Rows.Count <= window Then
                tempf = 0
                tempft = 0
                For k = i To dt_flight.Rows.Count - 1
                    ' Summing consecutive differences of column 8 over the span telescopes to
                    ' (last − the row before the span) divided by its length, which is the mean
                    ' altitude change per row. k − 1 never drops below 0 because i starts at 1.
                    tempft = dt_flight.Rows(k).Item(8) - dt_flight.Rows(k - 1).Item(8)
                    tempf = tempf + tempft
                Next
                tempf = tempf / (dt_flight.Rows.Count - i)
            End If


            If dt_flight.Rows.Count > window And i + window <= dt_flight.Rows.Count - 1 Then
                tempf = 0
                tempft = 0
                For k = i To i + (window - 1)
                    tempft = dt_flight.Rows(k).Item(8) - dt_flight.Rows(k - 1).Item(8)
                    tempf = tempf + tempft
                Next
                tempf = tempf / window
            End If

            If dt_flight.Rows.Count > window And i + window > dt_flight.Rows.Count - 1 Then
                tempf = 0
                tempft = 0
                For k = i To dt_flight.Rows.Count - 1
                    tempft = dt_flight.Rows(k).Item(8) - dt_flight.Rows(k - 1).Item(8)
                    tempf = tempf + tempft
                Next
                tempf = tempf / (dt_flight.Rows.Count - i)
            End If

            ' The mean change per row is divided by one row's time step, so the result is a speed
            ' only as far as the steps are even. Example: 1.5 m per row and a 0.05 s step give 30
            ' m/s. Abs makes descent speeds positive as well.
            dt_flight.Rows(i).Item(11) = Math.Abs(tempf / time_stamp)

            ProgressBarIncrease()

        Next

        ' The first and last rows are pinned to 0. The loop never computed row 0, and the last
        ' row's span holds a single difference.
        dt_flight.Rows(0).Item(11) = 0
        dt_flight.Rows(dt_flight.Rows.Count - 1).Item(11) = 0

        '################SPIKE FILTERS IMPLEMENTATION
        '########### ACCELERATION SPIKE FILTER IMPLEMENTATION
        Try
            ' Both thresholds take the absolute value. Text that does not parse becomes 0, and 0
            ' turns that filter off.
            acc_filter = Abs(Double.Parse(TextBox_FilterAcceleration.Text))
        Catch ex As Exception
            acc_filter = 0
            TextBox_FilterAcceleration.Text = 0
        End Try


        ''########### SPEED FILTER IMPLEMENTATION 
        Try
            vel_filter = Abs(Double.Parse(TextBox_FilterSpeed.Text))
        Catch ex As Exception
            vel_filter = 0
            TextBox_FilterSpeed.Text = 0
        End Try

        ' The spike filters run after columns 19 to 22 were built, and those columns are not
        ' recomputed, so they keep their values from before filtering. Only columns 8, 11 and 15
        ' to 18 are replaced.
        If vel_filter > 0 Then

            ' Row 1 has only row 0 before it, so a flagged row 1 is averaged with row 0 instead of
            ' with two earlier rows.
            If Double.Parse(dt_flight.Rows(1).Item(11)) > vel_filter Then
                dt_flight.Rows(1).Item(8) = (Double.Parse(dt_flight.Rows(0).Item(8)) + Double.Parse(dt_flight.Rows(1).Item(8))) / 2
                dt_flight.Rows(1).Item(11) = (Double.Parse(dt_flight.Rows(0).Item(11)) + Double.Parse(dt_flight.Rows(1).Item(11))) / 2
                dt_flight.Rows(1).Item(15) = (Double.Parse(dt_flight.Rows(0).Item(15)) + Double.Parse(dt_flight.Rows(1).Item(15))) / 2
                dt_flight.Rows(1).Item(16) = (Double.Parse(dt_flight.Rows(0).Item(16)) + Double.Parse(dt_flight.Rows(1).Item(16))) / 2
                dt_flight.Rows(1).Item(17) = (Double.Parse(dt_flight.Rows(0).Item(17)) + Double.Parse(dt_flight.Rows(1).Item(17))) / 2
                dt_flight.Rows(1).Item(18) = (Double.Parse(dt_flight.Rows(0).Item(18)) + Double.Parse(dt_flight.Rows(1).Item(18))) / 2

            End If

            For i = 2 To dt_flight.Rows.Count - 1
                ' A row whose speed is over the threshold takes the mean of the two rows before
                ' it. Rows are handled in order, so a replaced row feeds the next replacement.
                ' Example: threshold 200 and speeds 40, 42, 900 turn the third speed into 41.
                If Double.Parse(dt_flight.Rows(i).Item(11)) > vel_filter Then
                    dt_flight.Rows(i).Item(8) = (Double.Parse(dt_flight.Rows(i - 2).Item(8)) + Double.Parse(dt_flight.Rows(i - 1).Item(8))) / 2
                    dt_flight.Rows(i).Item(11) = (Double.Parse(dt_flight.Rows(i - 2).Item(11)) + Double.Parse(dt_flight.Rows(i - 1).Item(11))) / 2
                    dt_flight.Rows(i).Item(15) = (Double.Parse(dt_flight.Rows(i - 2).Item(15)) + Double.Parse(dt_flight.Rows(i - 1).Item(15))) / 2
                    dt_flight.Rows(i).Item(16) = (Double.Parse(dt_flight.Rows(i - 2).Item(16)) + Double.Parse(dt_flight.Rows(i - 1).Item(16))) / 2
                    dt_flight.Rows(i).Item(17) = (Double.Parse(dt_flight.Rows(i - 2).Item(17)) + Double.Parse(dt_flight.Rows(i - 1).Item(17))) / 2
                    dt_flight.Rows(i).Item(18) = (Double.Parse(dt_flight.Rows(i - 2).Item(18)) + Double.Parse(dt_flight.Rows(i - 1).Item(18))) / 2
                End If
                ProgressBarIncrease()
            Next
        End If

        ' This filter tests the raw x reading in column 12, which neither filter changes, so the
        ' same rows are picked whether the speed filter ran or not. It runs second, so it may
        ' average values the speed filter already replaced.
        If acc_filter > 0 Then

            If Abs(Double.Parse(dt_flight.Rows(1).Item(12))) > acc_filter Then
                dt_flight.Rows(1).Item(8) = (Double.Parse(dt_flight.Rows(0).Item(8)) + Double.Parse(dt_flight.Rows(1).Item(8))) / 2
                dt_flight.Rows(1).Item(11) = (Double.Parse(dt_flight.Rows(0).Item(11)) + Double.Parse(dt_flight.Rows(1).Item(11))) / 2
                dt_flight.Rows(1).Item(15) = (Double.Parse(dt_flight.Rows(0).Item(15)) + Double.Parse(dt_flight.Rows(1).Item(15))) / 2
                dt_flight.Rows(1).Item(16) = (Double.Parse(dt_flight.Rows(0).Item(16)) + Double.Parse(dt_flight.Rows(1).Item(16))) / 2
                dt_flight.Rows(1).Item(17) = (Double.Parse(dt_flight.Rows(0).Item(17)) + Double.Parse(dt_flight.Rows(1).Item(17))) / 2
                dt_flight.Rows(1).Item(18) = (Double.Parse(dt_flight.Rows(0).Item(18)) + Double.Parse(dt_flight.Rows(1).Item(18))) / 2

            End If

            For i = 2 To dt_flight.Rows.Count - 1
                If Abs(Double.Parse(dt_flight.Rows(i).Item(12))) > acc_filter Then
                    dt_flight.Rows(i).Item(8) = (Double.Parse(dt_flight.Rows(i - 2).Item(8)) + Double.Parse(dt_flight.Rows(i - 1).Item(8))) / 2
                    dt_flight.Rows(i).Item(11) = (Double.Parse(dt_flight.Rows(i - 2).Item(11)) + Double.Parse(dt_flight.Rows(i - 1).Item(11))) / 2
                    dt_flight.Rows(i).Item(15) = (Double.Parse(dt_flight.Rows(i - 2).Item(15)) + Double.Parse(dt_flight.Rows(i - 1).Item(15))) / 2
                    dt_flight.Rows(i).Item(16) = (Double.Parse(dt_flight.Rows(i - 2).Item(16)) + Double.Parse(dt_flight.Rows(i - 1).Item(16))) / 2
                    dt_flight.Rows(i).Item(17) = (Double.Parse(dt_flight.Rows(i - 2).Item(17)) + Double.Parse(dt_flight.Rows(i - 1).Item(17))) / 2
                    dt_flight.Rows(i).Item(18) = (Double.Parse(dt_flight.Rows(i - 2).Item(18)) + Double.Parse(dt_flight.Rows(i - 1).Item(18))) / 2
                End If
                ProgressBarIncrease()
            Next
        End If
        '################SPIKE FILTERS IMPLEMENTATION

        ''X RANGE RANGE LIMITS
        Xmax = 0
        Xmin = 0
        ' X limits are row indices, not seconds. Xmin = 50 starts the plot at row 50, and that
        ' row's time becomes 0 on the charts. The loop field i holds the parsed value here.
        If TextBox_Xmin.Text <> "" Then
            Try
                i = Integer.Parse(TextBox_Xmin.Text, Globalization.NumberStyles.Any)
                If (i >= 0) Then
                    Xmin = i
                Else

                    Dim tp As New ToolTip
                    tp.IsBalloon = True
                    tp.UseFading = True
                    tp.ToolTipIcon = ToolTipIcon.Error
                    tp.ToolTipTitle = "ONLY USE POSITIVE INTEGERS"
                    tp.Show("Style is not an Integer value", TextBox_Xmin, New Point(0, -80), 2500)
                    TextBox_Xmin.Text = ""
                    Xmin = 0
                    ClearStatus()
                    Exit Sub
                End If
            Catch ex As Exception
                Dim tp As New ToolTip
                tp.IsBalloon = True
                tp.UseFading = True
                tp.ToolTipIcon = ToolTipIcon.Error
                tp.ToolTipTitle = "ONLY USE POSITIVE INTEGERS"
                tp.Show("Style is not an Integer value", TextBox_Xmin, New Point(0, -80), 2500)
                TextBox_Xmin.Text = ""
                Xmin = 0
                ClearStatus()
                Exit Sub
            End Try
        End If
        If TextBox_Xmax.Text <> "" Then
            Try
                i = Integer.Parse(TextBox_Xmax.Text, Globalization.NumberStyles.Any)
                If (i >= 0) Then
                    Xmax = i
                Else

                    Dim tp As New ToolTip
                    tp.IsBalloon = True
                    tp.UseFading = True
                    tp.ToolTipIcon = ToolTipIcon.Error
                    tp.ToolTipTitle = "ONLY USE POSITIVE INTEGERS"
                    tp.Show("Style is not an Integer value", TextBox_Xmax, New Point(0, -80), 2500)
                    TextBox_Xmax.Text = ""
                    Xmax = 0
                    ClearStatus()
                    Exit Sub
                End If
            Catch ex As Exception
                Dim tp As New ToolTip
                tp.IsBalloon = True
                tp.UseFading = True
                tp.ToolTipIcon = ToolTipIcon.Error
                tp.ToolTipTitle = "ONLY USE POSITIVE INTEGERS"
                tp.Show("Style is not an Integer value", TextBox_Xmax, New Point(0, -80), 2500)
                TextBox_Xmax.Text = ""
                Xmax = 0
                ClearStatus()
                Exit Sub
            End Try
        Else
            ' A blank Xmax defaults to Count − 2, the highest index the bound check below accepts;
            ' with 100 rows that is 98.
            Xmax = dt_flight.Rows.Count - 2
        End If

        ' As with Y, the order check runs when either limit is non-zero. Xmin = 120 with a blank
        ' Xmax on a 100-row table gives 98 <= 120, and both boxes are cleared.
        If Xmin <> 0 Or Xmax <> 0 Then

            If Xmax <= Xmin Then

                Dim tp As New ToolTip
                tp.IsBalloon = True
                tp.UseFading = True
                tp.ToolTipIcon = ToolTipIcon.Error
                tp.ToolTipTitle = "WRONG VALUE"
                tp.Show("Xmin should be less than Xmax", TextBox_Xmin, New Point(0, -80), 2500)
                TextBox_Xmin.Text = ""

                Dim tpMax As New ToolTip
                tpMax.IsBalloon = True
                tpMax.UseFading = True
                tpMax.ToolTipIcon = ToolTipIcon.Error
                tpMax.ToolTipTitle = "WRONG VALUE"
                tpMax.Show("Xmax should be more than Xmin", TextBox_Xmax, New Point(0, -80), 2500)
                TextBox_Xmax.Text = ""
                Xmax = 0
                Xmin = 0
                ClearStatus()
                Exit Sub
            End If

        End If

        ' Both indices must stay below Count − 1, so the last row, whose speed was pinned to 0, is
        ' never plotted. With 100 rows, Xmax = 99 is rejected.
        If Xmin >= dt_flight.Rows.Count - 1 Or Xmax >= dt_flight.Rows.Count - 1 Then

            Dim tp As New ToolTip
            tp.IsBalloon = True
            tp.UseFading = True
            tp.ToolTipIcon = ToolTipIcon.Error
            tp.ToolTipTitle = "WRONG VALUE"
            tp.Show("Xmin should be less than the maximum point index", TextBox_Xmin, New Point(0, -80), 2500)

            TextBox_Xmin.Text = ""
            Dim tpMax As New ToolTip
            tpMax.IsBalloon = True
            tpMax.UseFading = True
            tpMax.ToolTipIcon = ToolTipIcon.Error
            tpMax.ToolTipTitle = "WRONG VALUE"
            tpMax.Show("Xmax hould be less than the maximum point index", TextBox_Xmax, New Point(0, -80), 2500)
            TextBox_Xmax.Text = ""
            Xmax = 0
            Xmin = 0
            ClearStatus()
            Exit Sub
        End If


        'Calculating Parameters::::::
        altmax(0) = 0
        altvmax(0) = 0
        altgmax(0) = 0
        vasc(0) = 0
        vmaxasc(0) = 0
        tasc(0) = 0
        vdesc(0) = 0
        vmaxdesc(0) = 0
        tdesc(0) = 0
        gmax(0) = 0
        tgmax(0) = 0
        gavg(0) = 0
        altmax(1) = 0
        altvmax(1) = 0
        altgmax(1) = 0
        vasc(1) = 0
        vmaxasc(1) = 0
        tasc(1) = 0
        vdesc(1) = 0
        vmaxdesc(1) = 0
        tdesc(1) = 0
        gmax(1) = 0
        tgmax(1) = 0
        gavg(1) = 0

        zero_cross = 0
        active_flight = 0

        burnout(0) = 0
        burnout(1) = 0

        ' Tracks the highest smoothed altitude in the range. Because altmax starts at 0, a range
        ' whose altitudes are all 0 or below leaves both the value and its index at 0. On each new
        ' apex, tasc is the time from row Xmin and vasc the apex over that time: 300 m at 12.0 s
        ' gives 25 m/s.
        For i = Xmin To Xmax
            If dt_flight.Rows(i).Item(8) > altmax(0) Then
                altmax(0) = dt_flight.Rows(i).Item(8)
                altmax(1) = i 'index record
                tasc(0) = Math.Round((Double.Parse(dt_flight.Rows(i).Item(1))) - (Double.Parse(dt_flight.Rows(Xmin).Item(1))), 3)
                vasc(0) = altmax(0) / tasc(0) 'calculating avg vasc
                ' Rescans rows Xmin..i for the top column 11 speed each time the apex rises.
                ' vmaxasc is not reset between scans, so it only grows, and altvmax records the
                ' altitude at the row where it was found.
                For k = Xmin To i
                    If dt_flight.Rows(k).Item(11) > vmaxasc(0) Then
                        vmaxasc(0) = dt_flight.Rows(k).Item(11)
                        vmaxasc(1) = k
                        altvmax(0) = dt_flight.Rows(k).Item(8)
                        altvmax(1) = k
                    End If
                Next
            End If
            ProgressBarIncrease()
        Next

        ' Peak g is sought only up to two rows before the apex and only where the altitude is
        ' above 5 m. active_flight latches once that peak passes 2 g, and after that the first row
        ' under −0.5 g is taken as burnout. gavg sums the magnitude of every row scanned before
        ' burnout is found, including rows under 5 m but not the burnout row.
        For i = Xmin To altmax(1) - 2
            If dt_flight.Rows(i).Item(18) > gmax(0) And dt_flight.Rows(i).Item(8) > 5 Then
                gmax(0) = dt_flight.Rows(i).Item(18)
                gmax(1) = i 'index record
                tgmax(0) = Math.Round((Double.Parse(dt_flight.Rows(i).Item(1))) - (Double.Parse(dt_flight.Rows(Xmin).Item(1))), 2)
                tgmax(1) = i 'index record
                altgmax(0) = dt_flight.Rows(i).Item(8)
                altgmax(1) = i
                If gmax(0) > 2 Then active_flight = 1
            End If
            If zero_cross = 0 And dt_flight.Rows(i).Item(18) < -0.5 And active_flight = 1 Then
                zero_cross = 1
                burnout(0) = dt_flight.Rows(i).Item(8)
                burnout(1) = i
            End If
            If zero_cross = 0 Then
                gavg(0) = gavg(0) + dt_flight.Rows(i).Item(18)
                gavg(1) = gavg(1) + 1
            End If
            ProgressBarIncrease()
        Next
        ' Descent covers the apex row through Xmax, and vmaxdesc is the top column 11 speed in
        ' that stretch.
        For i = altmax(1) To Xmax
            If dt_flight.Rows(i).Item(11) > vmaxdesc(0) Then
                vmaxdesc(0) = dt_flight.Rows(i).Item(11)
                vmaxdesc(1) = i
            End If
            ProgressBarIncrease()
        Next

        ' tdesc is the time from the apex row to Xmax, and Abs keeps it positive. vdesc is the
        ' apex height over that time: an apex of 300 m at 12.0 s and Xmax at 42.0 s give 30 s and
        ' 10 m/s.
        tdesc(0) = Math.Abs(Math.Round((Double.Parse(dt_flight.Rows(altmax(1)).Item(1))) - (Double.Parse(dt_flight.Rows(Xmax).Item(1))), 3))

        vdesc(0) = altmax(0) / tdesc(0)

        ' gavg(1) counts the rows summed, so this turns the sum into the mean magnitude in g.
        gavg(0) = gavg(0) / gavg(1)

        ' j counts the points added and always equals i − Xmin. The marker code after ShowFigures
        ' relies on this to find a row's point.
        j = 0

        For i = Xmin To Xmax
            ' X is seconds since row Xmin rounded to 0.01, so all series share one time axis that
            ' starts at 0. #VALX and #VALY are chart keywords replaced by the point's X and Y, and
            ' {N1} or {N2} sets the decimals shown.
            Chart_ALT.Series("ALT_PRE").Points.AddXY(Math.Round((Double.Parse(dt_flight.Rows(i).Item(1))) - (Double.Parse(dt_flight.Rows(Xmin).Item(1))), 2), (dt_flight.Rows(i).Item(8)))
            Chart_ALT.Series("ALT_PRE").Points.Item(j).ToolTip = "#" & Double.Parse(dt_flight.Rows(i).Item(0)).ToString & "\nAltitude\n#VALX s\n#VALY{N1} m"

            'ADDING ACC FILTERED
            Chart_ALT.Series("ALT_ACC").Points.AddXY(Math.Round((Double.Parse(dt_flight.Rows(i).Item(1))) - (Double.Parse(dt_flight.Rows(Xmin).Item(1))), 2), (dt_flight.Rows(i).Item(21)))
            Chart_ALT.Series("ALT_ACC").Points.Item(j).ToolTip = "#" & Double.Parse(dt_flight.Rows(i).Item(0)).ToString & "\nAltitude\n#VALX s\n#VALY{N1} m"

            'ADDING alt AVG FLTER
            Chart_ALT.Series("ALT_AVG").Points.AddXY(Math.Round((Double.Parse(dt_flight.Rows(i).Item(1))) - (Double.Parse(dt_flight.Rows(Xmin).Item(1))), 2), (dt_flight.Rows(i).Item(22)))
            Chart_ALT.Series("ALT_AVG").Points.Item(j).ToolTip = "#" & Double.Parse(dt_flight.Rows(i).Item(0)).ToString & "\nAltitude\n#VALX s\n#VALY{N1} m"


            Chart_TMP.Series("TMP").Points.AddXY(Math.Round((Double.Parse(dt_flight.Rows(i).Item(1))) - (Double.Parse(dt_flight.Rows(Xmin).Item(1))), 2), (dt_flight.Rows(i).Item(9)))
            Chart_TMP.Series("TMP").Points.Item(j).ToolTip = "#" & Double.Parse(dt_flight.Rows(i).Item(0)).ToString & "\nTemperature\n#VALX s\n#VALY{N2} C"

            ' Column 10 is divided by 1000 so the plotted value matches the kPa unit in its
            ' tooltip.
            Chart_PRE.Series("PRE").Points.AddXY(Math.Round((Double.Parse(dt_flight.Rows(i).Item(1))) - (Double.Parse(dt_flight.Rows(Xmin).Item(1))), 2), (dt_flight.Rows(i).Item(10)) / 1000)
            Chart_PRE.Series("PRE").Points.Item(j).ToolTip = "#" & Double.Parse(dt_flight.Rows(i).Item(0)).ToString & "\nPressure\n#VALX s\n#VALY{N2} kPa"

            'ADDING ACCELERATION SPEED 
            Chart_VEL.Series("VEL_ACC").Points.AddXY(Math.Round((Double.Parse(dt_flight.Rows(i).Item(1))) - (Double.Parse(dt_flight.Rows(Xmin).Item(1))), 2), (dt_flight.Rows(i).Item(19)))
            Chart_VEL.Series("VEL_ACC").Points.Item(j).ToolTip = "#" & Double.Parse(dt_flight.Rows(i).Item(0)).ToString & "\nSpeed\n#VALX s\n#VALY{N2} m/s"

            'ADDING  FLTER SPEED 
            Chart_VEL.Series("VEL_PRE").Points.AddXY(Math.Round((Double.Parse(dt_flight.Rows(i).Item(1))) - (Double.Parse(dt_flight.Rows(Xmin).Item(1))), 2), (dt_flight.Rows(i).Item(11)))
            Chart_VEL.Series("VEL_PRE").Points.Item(j).ToolTip = "#" & Double.Parse(dt_flight.Rows(i).Item(0)).ToString & "\nSpeed\n#VALX s\n#VALY{N2} m/s"


            Chart_ACC.Series("ACCX").Points.AddXY(Math.Round((Double.Parse(dt_flight.Rows(i).Item(1))) - (Double.Parse(dt_flight.Rows(Xmin).Item(1))), 2), (dt_flight.Rows(i).Item(15)))
            Chart_ACC.Series("ACCX").Points.Item(j).ToolTip = "#" & Double.Parse(dt_flight.Rows(i).Item(0)).ToString & "\nAccelerationX\n#VALX s\n#VALY{N2} g"

            Chart_ACC.Series("ACCY").Points.AddXY(Math.Round((Double.Parse(dt_flight.Rows(i).Item(1))) - (Double.Parse(dt_flight.Rows(Xmin).Item(1))), 2), (dt_flight.Rows(i).Item(16)))
            Chart_ACC.Series("ACCY").Points.Item(j).ToolTip = "#" & Double.Parse(dt_flight.Rows(i).Item(0)).ToString & "\nAccelerationY\n#VALX s\n#VALY{N2} g"

            Chart_ACC.Series("ACCZ").Points.AddXY(Math.Round((Double.Parse(dt_flight.Rows(i).Item(1))) - (Double.Parse(dt_flight.Rows(Xmin).Item(1))), 2), (dt_flight.Rows(i).Item(17)))
            Chart_ACC.Series("ACCZ").Points.Item(j).ToolTip = "#" & Double.Parse(dt_flight.Rows(i).Item(0)).ToString & "\nAccelerationZ\n#VALX s\n#VALY{N2} g"

            Chart_ACC.Series("ACC_3D").Points.AddXY(Math.Round((Double.Parse(dt_flight.Rows(i).Item(1))) - (Double.Parse(dt_flight.Rows(Xmin).Item(1))), 2), (dt_flight.Rows(i).Item(18)))
            Chart_ACC.Series("ACC_3D").Points.Item(j).ToolTip = "#" & Double.Parse(dt_flight.Rows(i).Item(0)).ToString & "\nAccelerationZ\n#VALX s\n#VALY{N2} g"

            j = j + 1
            ProgressBarIncrease()
        Next
ShowFigures:
        ' A point's index is its row minus Xmin, because j started at 0 at row Xmin. A marker is
        ' drawn only when its recorded index is non-zero. All three indices come from scans within
        ' Xmin..Xmax, so the point exists.
        If dt_flight.Rows.Count <> 0 Then
            If altgmax(1) <> 0 Then
                Chart_ALT.Series("ALT_PRE").Points(altgmax(1) - Xmin).BorderWidth = 5
                Chart_ALT.Series("ALT_PRE").Points(altgmax(1) - Xmin).Color = Color.Red
                Chart_ALT.Series("ALT_PRE").Points(altgmax(1) - Xmin).Label = "G max"
                Chart_ALT.Series("ALT_PRE").Points(altgmax(1) - Xmin).LabelForeColor = Color.Red

                Chart_ALT.Series("ALT_ACC").Points(altgmax(1) - Xmin).BorderWidth = 5
                Chart_ALT.Series("ALT_ACC").Points(altgmax(1) - Xmin).Color = Color.Red
                Chart_ALT.Series("ALT_ACC").Points(altgmax(1) - Xmin).Label = "G max"
                Chart_ALT.Series("ALT_ACC").Points(altgmax(1) - Xmin).LabelForeColor = Color.Red


                Chart_ALT.Series("ALT_AVG").Points(altgmax(1) - Xmin).BorderWidth = 5
                Chart_ALT.Series("ALT_AVG").Points(altgmax(1) - Xmin).Color = Color.Red
                Chart_ALT.Series("ALT_AVG").Points(altgmax(1) - Xmin).Label = "G max"
                Chart_ALT.Series("ALT_AVG").Points(altgmax(1) - Xmin).LabelForeColor = Color.Red
            End If
            If altvmax(1) <> 0 Then
                Chart_ALT.Series("ALT_PRE").Points(altvmax(1) - Xmin).BorderWidth = 5
                Chart_ALT.Series("ALT_PRE").Points(altvmax(1) - Xmin).Color = Color.Red
                Chart_ALT.Series("ALT_PRE").Points(altvmax(1) - Xmin).Label = "V max"
                Chart_ALT.Series("ALT_PRE").Points(altvmax(1) - Xmin).LabelForeColor = Color.Red

                Chart_ALT.Series("ALT_ACC").Points(altvmax(1) - Xmin).BorderWidth = 5
                Chart_ALT.Series("ALT_ACC").Points(altvmax(1) - Xmin).Color = Color.Red
                Chart_ALT.Series("ALT_ACC").Points(altvmax(1) - Xmin).Label = "V max"
                Chart_ALT.Series("ALT_ACC").Points(altvmax(1) - Xmin).LabelForeColor = Color.Red


                Chart_ALT.Series("ALT_AVG").Points(altvmax(1) - Xmin).BorderWidth = 5
                Chart_ALT.Series("ALT_AVG").Points(altvmax(1) - Xmin).Color = Color.Red
                Chart_ALT.Series("ALT_AVG").Points(altvmax(1) - Xmin).Label = "V max"
                Chart_ALT.Series("ALT_AVG").Points(altvmax(1) - Xmin).LabelForeColor = Color.Red
            End If
            If burnout(1) <> 0 Then
                Chart_ALT.Series("ALT_PRE").Points(burnout(1) - Xmin).BorderWidth = 5
                Chart_ALT.Series("ALT_PRE").Points(burnout(1) - Xmin).Color = Color.Red
                Chart_ALT.Series("ALT_PRE").Points(burnout(1) - Xmin).Label = "Burn Out"
                Chart_ALT.Series("ALT_PRE").Points(burnout(1) - Xmin).LabelForeColor = Color.Red

                Chart_ALT.Series("ALT_ACC").Points(burnout(1) - Xmin).BorderWidth = 5
                Chart_ALT.Series("ALT_ACC").Points(burnout(1) - Xmin).Color = Color.Red
                Chart_ALT.Series("ALT_ACC").Points(burnout(1) - Xmin).Label = "Burn Out"
                Chart_ALT.Series("ALT_ACC").Points(burnout(1) - Xmin).LabelForeColor = Color.Red


                Chart_ALT.Series("ALT_AVG").Points(burnout(1) - Xmin).BorderWidth = 5
                Chart_ALT.Series("ALT_AVG").Points(burnout(1) - Xmin).Color = Color.Red
                Chart_ALT.Series("ALT_AVG").Points(burnout(1) - Xmin).Label = "Burn Out"
                Chart_ALT.Series("ALT_AVG").Points(burnout(1) - Xmin).LabelForeColor = Color.Red

            End If
        End If
        ' F1 rounds to one decimal and F0 to a whole number, so a peak of 2.6 g shows as Gmax=3g.
        Label_ALmax.Text = "ALmax=" & altmax(0).ToString("F1") & "m"
        Label_ALvma.Text = "ALvma=" & altvmax(0).ToString("F1") & "m"
        Label_ALgma.Text = "ALgma=" & altgmax(0).ToString("F1") & "m"
        Label_Vasc.Text = "Vasc=" & vasc(0).ToString("F0") & "m/s"
        Label_Vmas.Text = "Vmas=" & vmaxasc(0).ToString("F0") & "m/s"
        Label_Tasc.Text = "Tasc=" & tasc(0).ToString("F1") & "s"
        Label_Vdes.Text = "Vdes=" & vdesc(0).ToString("F0") & "m/s"
        Label_Vmde.Text = "Vmde=" & vmaxdesc(0).ToString("F0") & "m/s"
        Label_Tdes.Text = "Tdes=" & tdesc(0).ToString("F1") & "s"
        Label_Gmax.Text = "Gmax=" & gmax(0).ToString("F0") & "g"
        Label_Tgmax.Text = "Tgmax=" & tgmax(0).ToString("F1") & "s"
        Label_Gavg.Text = "Gavg=" & gavg(0).ToString("F0") & "g"
        Label_Status1.Text = ""
        ProgressBar_Main.Visible = False

    End Sub


End Class
End Namespace
