' Stand-in for System.Windows.Forms.DataVisualization.Charting, whose Mono copy throws
' NotImplementedException (Chart.BeginInit, Chart.EndInit, ChartArea.RecalculateAxesScale). It holds
' only the members that the recorder's designer and code use; the drawing is handed to ZedGraph.
Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports System.Text.RegularExpressions
Imports ZedGraph

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum IntervalAutoMode
        FixedCount
        VariableCount
    End Enum

    Public Enum ScrollBarButtonStyles
        None = 0
        All = 3
    End Enum

    Public Enum SeriesChartType
        Line = 3
    End Enum

    Public Enum Docking
        Top
        Bottom = 2
    End Enum

    Public Enum LegendStyle
        Row = 1
    End Enum

    Public Enum LegendTableStyle
        Wide = 1
    End Enum

    Public Enum LegendSeparatorStyle
        Line = 1
    End Enum

    Public Enum ChartImageAlignmentStyle
        Bottom = 6
    End Enum

    ''' <summary>Anything whose change has to be drawn again.</summary>
    Public MustInherit Class ChartElement
        Friend Chart As Chart

        Protected Sub Changed()
            If Chart IsNot Nothing Then Chart.Invalidate()
        End Sub
    End Class

    Public Class ElementPosition
        Public Property Auto As Boolean = True
        Public Property X As Single
        Public Property Y As Single
        Public Property Width As Single
        Public Property Height As Single
    End Class

    Public Class Grid
        Public Property Enabled As Boolean = True
    End Class

    Public Class LabelStyle
        Public Property Enabled As Boolean = True
        Public Property Format As String = ""
        Public Property Font As Font
    End Class

    Public Class AxisScaleView
        Public Property Zoomable As Boolean = True
    End Class

    Public Class AxisScrollBar
        Public Property ButtonStyle As ScrollBarButtonStyles
    End Class

    ''' <summary>
    ''' Draw never reads these flags, so no cursor line or selection appears, unlike the real Chart;
    ''' zooming along X comes from ZedGraph itself and is switched by ScaleView.Zoomable.
    ''' </summary>
    Public Class Cursor
        Public Property IsUserEnabled As Boolean
        Public Property IsUserSelectionEnabled As Boolean
    End Class

    Public Class SmartLabelStyle
        Public Property MinMovingDistance As Double
    End Class

    Public Class Axis
        Inherits ChartElement
        Private min As Double = Double.NaN
        Private max As Double = Double.NaN

        Public Property IntervalAutoMode As IntervalAutoMode
        Public ReadOnly Property MajorGrid As New Grid
        Public ReadOnly Property LabelStyle As New LabelStyle
        Public Property TitleFont As Font
        Public ReadOnly Property ScaleView As New AxisScaleView
        Public ReadOnly Property ScrollBar As New AxisScrollBar
        Public Property IsStartedFromZero As Boolean = True

        ''' <summary>NaN: taken from the data.</summary>
        Public Property Minimum As Double
            Get
                Return min
            End Get
            Set(value As Double)
                min = value
                Changed()
            End Set
        End Property

        Public Property Maximum As Double
            Get
                Return max
            End Get
            Set(value As Double)
                max = value
                Changed()
            End Set
        End Property

        Friend Sub Apply(target As ZedGraph.Axis)
            target.MajorGrid.IsVisible = MajorGrid.Enabled
            target.Scale.IsVisible = LabelStyle.Enabled
            target.Scale.Format = LabelStyle.Format.Trim("{"c, "}"c)
            target.Scale.MinAuto = Double.IsNaN(min)
            If Not target.Scale.MinAuto Then target.Scale.Min = min
            target.Scale.MaxAuto = Double.IsNaN(max)
            If Not target.Scale.MaxAuto Then target.Scale.Max = max
        End Sub
    End Class

    Public Class ChartArea
        Inherits ChartElement
        Public Property Name As String
        Public ReadOnly Property Position As New ElementPosition
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
        Public ReadOnly Property CursorX As New Cursor

        ''' <summary>
        ''' Only asks for a redraw, so an automatic Minimum or Maximum still reads NaN afterwards,
        ''' unlike the real ChartArea.RecalculateAxesScale, which computes the scale at once so that
        ''' those properties return the values drawn.
        ''' </summary>
        Public Sub RecalculateAxesScale()
            Changed()
        End Sub
    End Class

    ''' <summary>
    ''' Of these settings the drawing reads only Docking, and only from the first legend, as top or
    ''' bottom; the real charting library applies each of them and draws every legend.
    ''' </summary>
    Public Class Legend
        Public Property Name As String
        Public Property Alignment As StringAlignment
        Public Property TitleAlignment As StringAlignment
        Public Property AutoFitMinFontSize As Integer
        Public Property DockedToChartArea As String
        Public Property Docking As Docking
        Public Property ItemColumnSpacing As Integer
        Public Property LegendStyle As LegendStyle
        Public Property MaximumAutoSize As Single
        Public ReadOnly Property Position As New ElementPosition
        Public Property TableStyle As LegendTableStyle
        Public Property TitleSeparator As LegendSeparatorStyle
        Public Property BackImageAlignment As ChartImageAlignmentStyle
        Public Property IsEquallySpacedItems As Boolean
        Public Property IsTextAutoFit As Boolean = True
    End Class

    Public Class DataPoint
        Inherits ChartElement
        Private pointColor As Color = Color.Empty
        Private pointLabel As String = ""
        Friend XValue As Double
        Friend YValue As Double

        Public Property ToolTip As String = ""
        Public Property BorderWidth As Integer = 1
        Public Property LabelForeColor As Color = Color.Black

        Public Property Color As Color
            Get
                Return pointColor
            End Get
            Set(value As Color)
                pointColor = value
                Changed()
            End Set
        End Property

        Public Property Label As String
            Get
                Return pointLabel
            End Get
            Set(value As String)
                pointLabel = value
                Changed()
            End Set
        End Property
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)
        Private ReadOnly owner As Series

        Friend Sub New(owner As Series)
            Me.owner = owner
        End Sub

        Public Function AddXY(xValue As Double, yValue As Double) As Integer
            Add(New DataPoint With {.XValue = xValue, .YValue = yValue, .Chart = owner.Chart})
            owner.Chart?.Invalidate()
            Return Count - 1
        End Function

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            owner.Chart?.Invalidate()
        End Sub
    End Class

    Public Class Series
        Inherits ChartElement
        Private seriesColor As Color = Color.Empty

        Public Sub New()
            Points = New DataPointCollection(Me)
        End Sub

        Public Property Name As String
        Public Property ChartArea As String
        Public Property ChartType As SeriesChartType
        Public Property BorderWidth As Integer = 1
        Public Property Legend As String = ""
        Public ReadOnly Property SmartLabelStyle As New SmartLabelStyle
        Public ReadOnly Property Points As DataPointCollection

        ''' <summary>A transparent colour hides the line.</summary>
        Public Property Color As Color
            Get
                Return seriesColor
            End Get
            Set(value As Color)
                seriesColor = value
                Changed()
            End Set
        End Property
    End Class

    ''' <summary>A chart's areas, legends or series, found by index or by name.</summary>
    Public Class NamedCollection(Of T)
        Inherits Collection(Of T)
        Private ReadOnly owner As Chart

        Friend Sub New(owner As Chart)
            Me.owner = owner
        End Sub

        Default Public Overloads ReadOnly Property Item(name As String) As T
            Get
                Return Me.First(Function(element) CObj(element).Name = name)
            End Get
        End Property

        Protected Overrides Sub InsertItem(index As Integer, element As T)
            MyBase.InsertItem(index, element)
            Dim area = TryCast(element, ChartArea)
            If area IsNot Nothing Then
                area.Chart = owner
                area.AxisX.Chart = owner
                area.AxisY.Chart = owner
            ElseIf TypeOf element Is ChartElement Then
                CType(CObj(element), ChartElement).Chart = owner
            End If
            owner.Invalidate()
        End Sub
    End Class

    ''' <summary>A chart drawn by ZedGraph: one area, its series as lines, labelled points marked.</summary>
    Public Class Chart
        Inherits ZedGraphControl
        Implements ISupportInitialize

        Private zoomed As Boolean
        ''' <summary>The labels drawn so far, used again: a font left to the finalizer can crash libgdiplus.</summary>
        Private ReadOnly labels As New List(Of TextObj)

        Public Sub New()
            ChartAreas = New NamedCollection(Of ChartArea)(Me)
            Legends = New NamedCollection(Of Legend)(Me)
            Series = New NamedCollection(Of Series)(Me)
            IsShowPointValues = True
            IsEnableVZoom = False
            GraphPane.Title.IsVisible = False
            GraphPane.XAxis.Title.IsVisible = False
            GraphPane.YAxis.Title.IsVisible = False
            AddHandler PointValueEvent, AddressOf PointToolTip
            AddHandler ZoomEvent, Sub(control, oldState, newState) zoomed = Not GraphPane.ZoomStack.IsEmpty
        End Sub

        Public ReadOnly Property ChartAreas As NamedCollection(Of ChartArea)
        Public ReadOnly Property Legends As NamedCollection(Of Legend)
        Public ReadOnly Property Series As NamedCollection(Of Series)

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Draw()
            MyBase.OnPaint(e)
        End Sub

        ''' <summary>Builds the ZedGraph pane again from the areas, legends and series.</summary>
        Private Sub Draw()
            Dim pane = GraphPane
            pane.CurveList.Clear()
            pane.GraphObjList.Clear()
            pane.Legend.IsVisible = Legends.Count > 0
            If Legends.Count > 0 Then pane.Legend.Position = If(Legends(0).Docking = Docking.Top, LegendPos.Top, LegendPos.Bottom)
            ' Only the first chart area is drawn, and every series lands in its single pane
            ' whatever area it names; the real Chart lays out each area on its own.
            If ChartAreas.Count > 0 Then
                Dim area = ChartAreas(0)
                area.AxisY.Apply(pane.YAxis)
                Dim xMin = pane.XAxis.Scale.Min, xMax = pane.XAxis.Scale.Max
                area.AxisX.Apply(pane.XAxis)
                If zoomed Then
                    pane.XAxis.Scale.Min = xMin
                    pane.XAxis.Scale.Max = xMax
                    pane.XAxis.Scale.MinAuto = False
                    pane.XAxis.Scale.MaxAuto = False
                End If
                IsEnableHZoom = area.AxisX.ScaleView.Zoomable
            End If
            Dim palette As New ColorSymbolRotator
            ' A series' ChartType is not read, so each is drawn as a line, whereas the real Chart
            ' draws the type it is given.
            For Each line In Series
                Dim points As New PointPairList
                For Each point In line.Points
                    points.Add(New PointPair(point.XValue, point.YValue) With {.Tag = point.ToolTip})
                Next
                Dim curve = pane.AddCurve(line.Name, points, If(line.Color.IsEmpty, palette.NextColor, line.Color), SymbolType.None)
                curve.Line.Width = line.BorderWidth
                curve.IsVisible = curve.Color.A > 0
                curve.Label.IsVisible = curve.IsVisible AndAlso line.Legend <> ""
                For Each point In line.Points.Where(Function(p) p.Label <> "")
                    If pane.GraphObjList.Count = labels.Count Then
                        labels.Add(New TextObj("", 0, 0, CoordType.AxisXYScale, AlignH.Left, AlignV.Bottom))
                        labels.Last().FontSpec.Border.IsVisible = False
                        labels.Last().FontSpec.Fill.IsVisible = False
                    End If
                    Dim label = labels(pane.GraphObjList.Count)
                    label.Text = point.Label
                    label.Location.X = point.XValue
                    label.Location.Y = point.YValue
                    label.FontSpec.FontColor = point.LabelForeColor
                    pane.GraphObjList.Add(label)
                    If point.Color.A > 0 Then
                        Dim mark = pane.AddCurve("", New Double() {point.XValue}, New Double() {point.YValue}, point.Color, SymbolType.Circle)
                        mark.Symbol.Size = 2 * point.BorderWidth
                        mark.Symbol.Fill = New Fill(point.Color)
                        mark.Label.IsVisible = False
                    End If
                Next
            Next
            AxisChange()
        End Sub

        ''' <summary>A point's tooltip with its keywords filled in: #VALX, #VALY{format} and \n.</summary>
        Private Function PointToolTip(control As ZedGraphControl, pane As GraphPane, curve As CurveItem, index As Integer) As String
            Dim point = curve.Points(index)
            Dim text = If(TryCast(point.Tag, String), "").Replace("\n", vbLf).Replace("#VALX", point.X.ToString())
            Return Regex.Replace(text, "#VALY(\{(\w+)\})?", Function(m) point.Y.ToString(m.Groups(2).Value))
        End Function
    End Class
End Namespace
