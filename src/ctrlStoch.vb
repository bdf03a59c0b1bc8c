' Draws a stochastic oscillator chart for the quotes in sharedparams.lstXQ. GenChart computes the
' indicator with the Skender library, using the period, signal and smooth values from My.Settings.
' It then rebuilds Chart1 from scratch: one chart area and four series for the oscillator, the
' signal, and the upper and lower bands. Only the most recent My.Settings.Days results are
' plotted, oldest first, against their dates.
Imports System.Windows.Forms.DataVisualization.Charting
Public Class ctrlStoch

    Function GenChart(ByVal clr As Color, clr2 As Color)
        lblData.Text = "Stochastics | Period: " & My.Settings.Stochk & " | Signal Period: " & My.Settings.Stochd & " | Smooth: " & My.Settings.Stochs
        ' q holds one result per quote in date order. The loop below reads it from the end, so
        ' My.Settings.Days must not exceed q.Count, or q.Count - i drops below zero.
        Dim q = Skender.Stock.Indicators.Indicator.GetStoch(sharedparams.lstXQ, My.Settings.Stochk, My.Settings.Stochd, My.Settings.Stochs)

        Chart1.ChartAreas.Clear()
        Chart1.ChartAreas.Add("Chart 1")
        Chart1.Series.Clear()

        Dim s = Chart1.Series.Add("Oscilator-" & My.Settings.Stochk)
        Dim s2 = Chart1.Series.Add("Signal-" & My.Settings.Stochk)
        Dim s3 = Chart1.Series.Add("Top-" & My.Settings.Stochk)
        Dim s4 = Chart1.Series.Add("Bot-" & My.Settings.Stochk)
        With s
            .Color = clr
            .ChartType = SeriesChartType.Spline
            .IsVisibleInLegend = False
        End With
        With s2
            .Color = clr2
            .ChartType = SeriesChartType.Spline
            .IsVisibleInLegend = False
        End With
        With s3
            .Color = Color.Magenta
            .ChartType = SeriesChartType.Line
            .IsVisibleInLegend = False
        End With
        With s4
            .Color = Color.Magenta
            .ChartType = SeriesChartType.Line
            .IsVisibleInLegend = False
        End With

        Dim vals = New List(Of Double)
        Dim vals1 = New List(Of Double)
        Dim dts = New List(Of String)
        Dim top = New List(Of Double)
        Dim bot = New List(Of Double)
        ' Collects newest first. With q.Count = 100 and Days = 3, it reads indexes 99, 98 and 97.
        ' The band lists repeat the constant StochUpper and StochLower so that they line up point
        ' for point with the dates.
        For i = 1 To My.Settings.Days
            vals.Add(Math.Round(CDbl(q(q.Count - i).Oscillator), 2))
            vals1.Add(Math.Round(CDbl(q(q.Count - i).Signal), 2))
            dts.Add(q(q.Count - i).Date)
            top.Add(My.Settings.StochUpper)
            bot.Add(My.Settings.StochLower)

        Next
        ' Reversing puts the points in chronological order, so 97, 98, 99. top and bot stay as
        ' they are because every entry is the same value.
        vals.Reverse()
        vals1.Reverse()
        dts.Reverse()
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
            ' Stochastic values lie between 0 and 100, so the Y axis is fixed to that range and
            ' charts stay comparable.
            .AxisX.Minimum = 0
            .AxisY.Minimum = 0
            .AxisY.Maximum = 100
        End With

        Dim i2 As Integer = 1
        ' Each point uses the date string as its X value, so the X axis shows one category label
        ' per day.
        For i2 = 1 To My.Settings.Days
            s.Points.AddXY(dts(i2 - 1), vals(i2 - 1))
            s2.Points.AddXY(dts(i2 - 1), vals1(i2 - 1))
            s3.Points.AddXY(dts(i2 - 1), top(i2 - 1))
            s4.Points.AddXY(dts(i2 - 1), bot(i2 - 1))
        Next
        i2 = 0
        Return True
    End Function


End Class
