' Stand-in for System.Windows.Forms.DataVisualization.Charting (Mono's copy throws NotImplementedException):
' only the members MarketInvestorPro calls. This file holds the chart model; Chart.vb draws it with ZedGraph.

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum ChartDashStyle
        NotSet
        DashDot
        Dot
    End Enum

    Public Enum SeriesChartType
        Line
        Spline
        Candlestick
    End Enum

    Public Enum ChartImageFormat
        Png
    End Enum

    Public Enum ChartElementType
        [Nothing]
        PlottingArea
        DataPoint
        LegendItem
    End Enum

    Public Class Grid
        Public Property Interval As Double = Double.NaN
        Public Property LineDashStyle As ChartDashStyle
        Public Property LineColor As Color = Color.Black
        Public Property Enabled As Boolean

        Friend Sub New(enabled As Boolean)
            Me.Enabled = enabled
        End Sub
    End Class

    Public Class Axis
        ' NaN means the range follows the data.
        Public Property Minimum As Double = Double.NaN
        Public Property Maximum As Double = Double.NaN
        Public ReadOnly Property MajorGrid As New Grid(True)
        Public ReadOnly Property MinorGrid As New Grid(False)
    End Class

    Public Class ChartArea
        Public Property Name As String = ""
        ' Name of another area of the same chart whose plot position this area takes.
        Public Property AlignWithChartArea As String = ""
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
    End Class

    Public Class Legend
        Public Property Name As String = ""
    End Class

    Public Class DataPoint
        Public Property AxisLabel As String = ""
        ' 0 when the point was added with a text x value: the point is then placed by its index.
        Friend XValue As Double
        Friend YValues As Double()
    End Class

    Public Class Series
        Friend Chart As Chart
        Private ReadOnly custom As New Dictionary(Of String, String)

        Public Property Name As String = ""
        Public Property ChartArea As String = ""
        Public Property Legend As String = ""
        Public Property Color As Color = Color.SteelBlue
        Public Property ChartType As SeriesChartType
        Public Property IsVisibleInLegend As Boolean = True
        Public Property BorderDashStyle As ChartDashStyle
        Public ReadOnly Property Points As DataPointCollection

        Public Sub New()
            Points = New DataPointCollection(Me)
        End Sub

        ' Custom properties by name, e.g. "PriceUpColor" and "PriceDownColor" for candles.
        Default Public Property Item(name As String) As String
            Get
                Dim value As String = Nothing
                custom.TryGetValue(name, value)
                Return value
            End Get
            Set(value As String)
                custom(name) = value
            End Set
        End Property
    End Class

    Public Class DataPointCollection
        Implements IEnumerable(Of DataPoint)
        Private ReadOnly owner As Series
        Friend ReadOnly List As New List(Of DataPoint)

        Friend Sub New(owner As Series)
            Me.owner = owner
        End Sub

        ' A String x value becomes the point's axis label (the point is then placed by its index),
        ' a number is the x position. The y values are (y) or (high, low, open, close).
        Public Function AddXY(xValue As Object, ParamArray yValue As Double()) As Integer
            Dim p As New DataPoint With {.YValues = yValue}
            If TypeOf xValue Is String Then p.AxisLabel = xValue Else p.XValue = CDbl(xValue)
            List.Add(p)
            owner.Chart?.Changed()
            Return List.Count - 1
        End Function

        Default Public ReadOnly Property Item(index As Integer) As DataPoint
            Get
                Return List(index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of DataPoint) Implements IEnumerable(Of DataPoint).GetEnumerator
            Return List.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

    ' The three chart-owned collections: each change redraws the chart.
    Public Class ChartAreaCollection
        Friend ReadOnly List As New List(Of ChartArea)
        Private ReadOnly chart As Chart

        Friend Sub New(chart As Chart)
            Me.chart = chart
        End Sub

        Public Sub Add(area As ChartArea)
            List.Add(area)
            chart.Changed()
        End Sub

        Public Function Add(name As String) As ChartArea
            Dim area As New ChartArea With {.Name = name}
            Add(area)
            Return area
        End Function

        Public Sub Clear()
            List.Clear()
            chart.Changed()
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As ChartArea
            Get
                Return List(index)
            End Get
        End Property
    End Class

    Public Class SeriesCollection
        Friend ReadOnly List As New List(Of Series)
        Private ReadOnly chart As Chart

        Friend Sub New(chart As Chart)
            Me.chart = chart
        End Sub

        Public Sub Add(item As Series)
            item.Chart = chart
            List.Add(item)
            chart.Changed()
        End Sub

        Public Function Add(name As String) As Series
            Dim item As New Series With {.Name = name}
            Add(item)
            Return item
        End Function

        Public Sub Clear()
            List.Clear()
            chart.Changed()
        End Sub

        Public Sub RemoveAt(index As Integer)
            List.RemoveAt(index)
            chart.Changed()
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As Series
            Get
                Return List(index)
            End Get
        End Property
    End Class

    Public Class LegendCollection
        Friend ReadOnly List As New List(Of Legend)
        Private ReadOnly chart As Chart

        Friend Sub New(chart As Chart)
            Me.chart = chart
        End Sub

        Public Sub Add(item As Legend)
            List.Add(item)
            chart.Changed()
        End Sub
    End Class

    ' The program only clears annotations and never adds any, so there is nothing to hold.
    Public Class AnnotationCollection
        Public Sub Clear()
        End Sub
    End Class

    Public Class HitTestResult
        Public ReadOnly Property ChartElementType As ChartElementType
        Public ReadOnly Property PointIndex As Integer

        Friend Sub New(type As ChartElementType, index As Integer)
            ChartElementType = type
            PointIndex = index
        End Sub
    End Class

End Namespace
