' Stand-in for the Chart of System.Windows.Forms.DataVisualization, whose copy in Mono is empty
' (Chart.BeginInit, ChartAreas.Add and Series.Add throw NotImplementedException). It holds only
' the members that frmMain sets or calls, and draws each series as a line over its points, by
' point index, on the first chart area's back colour, the Y axis from Minimum to Maximum (from
' the points where they are not set). Everything else it only keeps.
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum ChartDashStyle
        Solid = 5
    End Enum

    Public Enum BorderSkinStyle
        Emboss = 1
    End Enum

    Public Enum LightStyle
        Realistic = 2
    End Enum

    Public Enum ChartColorPalette
        Bright = 1
    End Enum

    Public Enum SeriesChartType
        Line = 3
    End Enum

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Public Property BorderlineColor As Color
        Public Property BorderlineDashStyle As ChartDashStyle
        Public Property BorderlineWidth As Integer = 1
        Public ReadOnly Property BorderSkin As New BorderSkin()
        Public Property Palette As ChartColorPalette
        Public ReadOnly Property ChartAreas As ChartElementCollection(Of ChartArea)
        Public ReadOnly Property Legends As ChartElementCollection(Of Legend)
        Public ReadOnly Property Series As ChartElementCollection(Of Series)

        Public Sub New()
            DoubleBuffered = True
            ChartAreas = New ChartElementCollection(Of ChartArea)(Me, Sub(area)
                                                                      area.AxisX.Chart = Me
                                                                      area.AxisY.Chart = Me
                                                                  End Sub)
            Legends = New ChartElementCollection(Of Legend)(Me, Nothing)
            Series = New ChartElementCollection(Of Series)(Me, Sub(line) line.Points.Chart = Me)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If ChartAreas.Count = 0 Then Return
            Dim area As ChartArea = ChartAreas(0)
            Dim plot As Rectangle = ClientRectangle
            plot.Inflate(-BorderlineWidth, -BorderlineWidth)
            If plot.Width < 2 OrElse plot.Height < 2 Then Return
            Using back As New SolidBrush(area.BackColor)
                e.Graphics.FillRectangle(back, plot)
            End Using

            Dim low As Double = area.AxisY.Minimum, high As Double = area.AxisY.Maximum
            If Double.IsNaN(low) OrElse Double.IsNaN(high) Then
                Dim values = Series.SelectMany(Function(line) line.Points).Select(Function(point) CDbl(point.Y)).ToList()
                If values.Count = 0 Then Return
                If Double.IsNaN(low) Then low = values.Min()
                If Double.IsNaN(high) Then high = values.Max()
            End If
            If high <= low Then high = low + 1

            e.Graphics.SetClip(plot)
            For Each line As Series In Series
                If line.Points.Count < 2 Then Continue For
                Dim corners(line.Points.Count - 1) As PointF
                For index As Integer = 0 To corners.Length - 1
                    corners(index) = New PointF(plot.Left + CSng(index * (plot.Width - 1) / (corners.Length - 1)),
                                                plot.Bottom - 1 - CSng((line.Points(index).Y - low) * (plot.Height - 1) / (high - low)))
                Next
                Using pen As New Pen(line.Color)
                    e.Graphics.DrawLines(pen, corners)
                End Using
            Next
            e.Graphics.ResetClip()
            If BorderlineWidth > 0 Then
                Using border As New Pen(BorderlineColor, BorderlineWidth)
                    e.Graphics.DrawRectangle(border, New Rectangle(0, 0, Width - 1, Height - 1))
                End Using
            End If
        End Sub
    End Class

    ''' <summary>
    ''' A chart's areas, legends or series; each item added is first joined to the chart, where Join
    ''' says how, and the chart is redrawn.
    ''' </summary>
    Public Class ChartElementCollection(Of T)
        Inherits Collection(Of T)

        ''' <summary>
        ''' Items can be found only by position here, while the library's collections also take an
        ''' element's name as index, as in Series("name"), and refuse an element whose name is
        ''' already used.
        ''' </summary>
        Private ReadOnly Owner As Chart
        Private ReadOnly Join As Action(Of T)

        Friend Sub New(owner As Chart, join As Action(Of T))
            Me.Owner = owner
            Me.Join = join
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As T)
            Join?.Invoke(item)
            MyBase.InsertItem(index, item)
            Owner.Invalidate()
        End Sub
    End Class

    Public Class BorderSkin
        Public Property BackColor As Color
        Public Property PageColor As Color
        Public Property SkinStyle As BorderSkinStyle
    End Class

    Public Class ElementPosition
        Public Property Auto As Boolean = True
        Public Property X As Single
        Public Property Y As Single
        Public Property Width As Single
        Public Property Height As Single
    End Class

    Public Class ChartArea3DStyle
        Public Property LightStyle As LightStyle
    End Class

    Public Class Grid
        Public Property LineColor As Color
    End Class

    Public Class AxisScaleView
        Public Property Zoomable As Boolean = True
    End Class

    Public Class Axis
        Private low As Double = Double.NaN, high As Double = Double.NaN
        Friend Chart As Chart

        Public Property LineColor As Color
        Public ReadOnly Property MajorGrid As New Grid()
        Public ReadOnly Property ScaleView As New AxisScaleView()

        ''' <summary>
        ''' NaN, the default, takes the lowest point of the series.
        ''' </summary>
        Public Property Minimum As Double
            Get
                Return low
            End Get
            Set(value As Double)
                low = value
                Chart?.Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' NaN, the default, takes the highest point of the series.
        ''' </summary>
        Public Property Maximum As Double
            Get
                Return high
            End Get
            Set(value As Double)
                high = value
                Chart?.Invalidate()
            End Set
        End Property
    End Class

    Public Class ChartArea
        Public Property Name As String
        Public ReadOnly Property Area3DStyle As New ChartArea3DStyle()
        Public ReadOnly Property AxisX As New Axis()
        Public ReadOnly Property AxisY As New Axis()
        ''' <summary>
        ''' New areas start white here, while the library's ChartArea has an empty back colour until
        ''' one is set.
        ''' </summary>
        Public Property BackColor As Color = Color.White
        Public Property BorderColor As Color
        Public ReadOnly Property InnerPlotPosition As New ElementPosition()
        Public Property ShadowOffset As Integer
    End Class

    Public Class Legend
        Public Property Name As String
        Public Property AutoFitMinFontSize As Integer
        Public Property BackColor As Color
        Public Property ForeColor As Color
        Public ReadOnly Property Position As New ElementPosition()
    End Class

    Public Class Series
        Public Property Name As String
        Public Property ChartArea As String
        Public Property Legend As String
        Public Property ChartType As SeriesChartType
        Public Property Color As Color
        Public Property IsXValueIndexed As Boolean
        Public ReadOnly Property Points As New DataPointCollection()
    End Class

    ''' <summary>
    ''' A series' points as X and Y; every change redraws the chart that shows them.
    ''' </summary>
    Public Class DataPointCollection
        Inherits Collection(Of PointF)

        Friend Chart As Chart

        ''' <summary>
        ''' Values are narrowed to Single and no index is returned, unlike the library's AddXY,
        ''' which keeps Double values in a new DataPoint and returns that point's index.
        ''' </summary>
        Public Sub AddXY(xValue As Double, yValue As Double)
            Add(New PointF(CSng(xValue), CSng(yValue)))
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As PointF)
            MyBase.InsertItem(index, item)
            Chart?.Invalidate()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            Chart?.Invalidate()
        End Sub
    End Class

End Namespace
