' Draws a MACD panel: it computes MACD and signal values from lstXQ with the fast, slow and signal
' periods in My.Settings, keeps the last My.Settings.Days results, and plots them on Chart1 as two
' spline series. The Y axis floor is set one unit below the lowest plotted value, rounded down.
Imports System.Windows.Forms.DataVisualization.Charting
Imports Skender.Stock.Indicators

Public Class ctrlMACD
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Each call clears the chart areas and series first, so repeated calls redraw rather than
    ''' stack; the function always returns True.
    ''' </summary>
    Public Function GenChart(clr As Drawing.Color, clr2 As Drawing.Color)
        Me.lblData.Text = "MACD | Fast Period: " & My.Settings.MACDf & " | Slow Period: " & My.Settings.MACDs & " | Signal Period: " & My.Settings.MACDd
        Dim o = Indicator.GetMacd(lstXQ, My.Settings.MACDf, My.Settings.MACDs, My.Settings.MACDd)

        ' Setup the chart
        Chart1.ChartAreas.Clear()
        Chart1.ChartAreas.Add("Chart 1")
        Chart1.Series.Clear()
        ' Create the data serie for the MACD
        Dim serieMACD As Series = Chart1.Series.Add("MACD-" & My.Settings.MACDf)
        Dim serieSignal As Series = Chart1.Series.Add("Signal-" & My.Settings.MACDf)

        With serieMACD
            .Color = clr
            .ChartType = SeriesChartType.Spline
            .IsVisibleInLegend = False
        End With
        With serieSignal
            .Color = clr2
            .ChartType = SeriesChartType.Spline
            .IsVisibleInLegend = False
        End With

        Dim xMACD As New List(Of Double)
        Dim xSignal As New List(Of Double)

        Dim xDate As New List(Of String)


        ' MinY starts high so the first lower value replaces it; for a lowest value of -2.3 it
        ' floors to -3, and the step below makes it -4.
        Dim MinY As Double = 99999
        ' Reads backward from the newest result: j=1 reads o(o.Count - 1). A Days value above
        ' o.Count gives a negative index and throws.
        For j As Integer = 1 To My.Settings.Days
            xMACD.Add(Math.Round(CType(o(o.Count - j).Macd, Double), 2))
            xSignal.Add(Math.Round(CType(o(o.Count - j).Signal, Double), 2))
            xDate.Add(o(o.Count - j).Date)
            ' The axis floor follows the MACD values and the signal values.
            If o(o.Count - j).Macd < MinY Then MinY = Math.Floor(CType(o(o.Count - j).Macd, Double))
            If o(o.Count - j).Signal < MinY Then MinY = Math.Floor(CType(o(o.Count - j).Signal, Double))
        Next
        MinY -= 1

        ' Reversing puts the values back in oldest-to-newest order for plotting.
        xMACD.Reverse()
        xSignal.Reverse()
        xDate.Reverse()

        With Chart1.ChartAreas(0)
            ' The X values are date strings, so points are placed by position and the grid
            ' intervals count points.
            .AxisX.MajorGrid.Interval = 5
            .AxisX.MinorGrid.Interval = 1
            .AxisX.MinorGrid.Enabled = True
            .AxisX.MajorGrid.LineDashStyle = ChartDashStyle.DashDot
            .AxisX.MinorGrid.LineDashStyle = ChartDashStyle.Dot
            .AxisX.MinorGrid.LineColor = Drawing.Color.LightGray
            .AxisX.MajorGrid.LineColor = Drawing.Color.LightGray
            .AxisY.MajorGrid.LineDashStyle = ChartDashStyle.DashDot
            .AxisY.MinorGrid.LineDashStyle = ChartDashStyle.Dot
            .AxisY.MinorGrid.LineColor = Drawing.Color.LightGray
            .AxisY.MajorGrid.LineColor = Drawing.Color.LightGray

            .AxisX.Minimum = 0
            .AxisY.Minimum = MinY

        End With

        Dim i As Integer = 1
        For i = 1 To My.Settings.Days
            serieMACD.Points.AddXY(xDate(i - 1), xMACD(i - 1))
            serieSignal.Points.AddXY(xDate(i - 1), xSignal(i - 1))
        Next
        i = 0

        Return (True)
    End Function

End Class
