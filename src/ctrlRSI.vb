' Draws a Relative Strength Index chart for the most recent days of the quotes in lstXQ. GenChart
' computes RSI with the Skender library and walks the results backward from the newest entry,
' collecting a value and a date for each of My.Settings.Days days. It then reverses them into date
' order and plots them as a spline, with flat reference lines at 50, 70 and 30. Each call clears
' the chart first, so it can be repeated with new settings or a new colour.
Imports System.Drawing
Imports MetroSet_UI.Components
Imports System.Windows.Forms.DataVisualization.Charting
Imports Skender.Stock.Indicators

Public Class ctrlRSI
    ''' <summary>
    ''' Rebuilds the chart in colour clr and returns True when done; My.Settings.Days must not
    ''' exceed the number of RSI results, because the index Count - i would otherwise drop below
    ''' zero.
    ''' </summary>
    Public Function GenChart(clr As Color)

        lblData.Text = "Relative Strenght Index | Period: " & My.Settings.RSIPeriod

        ' Results come back one per quote, ordered by date with the newest last, which the
        ' backward loop below relies on.
        Dim lstizReturn = Indicator.GetRsi(lstXQ, My.Settings.RSIPeriod)

        Dim series1 As Series

        ' Clearing the areas and series first keeps repeated calls from stacking old lines on the
        ' chart.
        Chart1.ChartAreas.Clear()
        Chart1.ChartAreas.Add("Chart 1")
        Chart1.Series.Clear()

        series1 = Chart1.Series.Add("RSI-" & My.Settings.ATRPeriod)
        Dim series2 As Series
        series2 = Chart1.Series.Add("Fifty-" & My.Settings.ATRPeriod)
        Dim series3 As Series
        series3 = Chart1.Series.Add("Seventy-" & My.Settings.ATRPeriod)
        Dim series4 As Series
        series4 = Chart1.Series.Add("Thirty-" & My.Settings.ATRPeriod)

        With series1
            .Color = clr
            .ChartType = SeriesChartType.Spline
            .IsVisibleInLegend = False
        End With
        With series2
            .Color = Color.Black
            .ChartType = SeriesChartType.Line
            .IsVisibleInLegend = False
        End With
        With series3
            .Color = Color.Magenta
            .ChartType = SeriesChartType.Line
            .IsVisibleInLegend = False
        End With
        With series4
            .Color = Color.Magenta
            .ChartType = SeriesChartType.Line
            .IsVisibleInLegend = False
        End With
        Dim lstx As New List(Of Double)
        Dim lstz As New List(Of String)
        Dim lstSev As New List(Of Double)
        Dim lstThrt As New List(Of Double)
        Dim lstFiy As New List(Of Double)

        Dim mnLY As Double = 99999

        For i = 1 To My.Settings.Days
            ' Walks back from the newest result: with 100 results and Days = 3, i = 1, 2, 3 reads
            ' indices 99, 98, 97. An RSI with no value, as in the warm-up period, converts to 0.
            lstx.Add(Math.Round(Convert.ToDouble(lstizReturn(lstizReturn.Count - i).Rsi), 2))
            lstz.Add(lstizReturn(lstizReturn.Count - i).Date)
            lstSev.Add(70.0)
            lstThrt.Add(30.0)
            lstFiy.Add(50.0)
            If lstizReturn(lstizReturn.Count - i).Rsi < mnLY Then mnLY = Math.Round(Convert.ToDouble(lstizReturn(lstizReturn.Count - i).Rsi), 2)
        Next

        mnLY = mnLY - (mnLY * 0.1)

        ' Reversing turns newest-first order into oldest-first, so indices 97, 98, 99 plot from
        ' left to right; the constant reference lists need no reversal.
        lstx.Reverse()
        lstz.Reverse()
        With Chart1.ChartAreas(0)
            .AxisX.MajorGrid.Interval = 5
            .AxisX.MajorGrid.LineDashStyle = ChartDashStyle.DashDot
            .AxisX.MinorGrid.LineDashStyle = ChartDashStyle.Dot
            .AxisX.MinorGrid.LineColor = Color.LightGray
            .AxisX.MajorGrid.LineColor = Color.LightGray
            .AxisY.MajorGrid.LineDashStyle = ChartDashStyle.DashDot
            .AxisY.MinorGrid.LineDashStyle = ChartDashStyle.Dot
            .AxisY.MinorGrid.LineColor = Color.LightGray
            .AxisY.MajorGrid.LineColor = Color.LightGray
            ' RSI is bounded from 0 to 100, so the Y axis is fixed to that range.
            .AxisX.Minimum = 0
            .AxisY.Minimum = 0
            .AxisY.Maximum = 100
        End With

        Dim j As Integer = 1
        For j = 1 To My.Settings.Days
            ' Dates are used as text X values, so all four series share the same category
            ' positions.
            series1.Points.AddXY(lstz(j - 1), lstx(j - 1))

            series2.Points.AddXY(lstz(j - 1), lstFiy(j - 1))

            series3.Points.AddXY(lstz(j - 1), lstSev(j - 1))

            series4.Points.AddXY(lstz(j - 1), lstThrt(j - 1))
        Next

        j = 0

        Return True

    End Function
End Class
