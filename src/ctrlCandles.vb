''' <summary>
''' Draws a candlestick chart of the newest My.Settings.Days entries of lstCandles, and overlays
''' EMA, SMA and flat support lines on it as extra series. GenChart rebuilds everything. It copies
''' that window into lstSmallStocks, oldest first, sets the Y floor, plots series 0 and replays the
''' saved indicator string. The overlay methods and the mouse handler depend on that state, so
''' GenChart must run first. Each EMA or SMA overlay adds a panel button whose text ends in "(n)",
''' where n is the overlay's series index; removal and saving both parse that text.
''' </summary>
Public Class ctrlCandles
    ''' <summary>
    ''' Hold the newest candle's values and the window's average low, shown again whenever the
    ''' pointer is not on a data point.
    ''' </summary>
    Dim xvClose, xvOpen, xvHigh, xvLow, xvVol, xvAv As Double
    ''' <summary>
    ''' Window length set by GenChart; every overlay plots exactly this many points, one per candle.
    ''' </summary>
    Dim xp As Integer
    ''' <summary>
    ''' Candles on screen, oldest first after the Reverse, so an index here equals the point index
    ''' in series 0.
    ''' </summary>
    Dim lstSmallStocks As List(Of CandleStick)

    Public Function GenChart()
        xp = My.Settings.Days

        lstSmallStocks = New List(Of CandleStick)
        Dim xxP1 As Double = 0
        ' Tracks the lowest low in the window; starting at 50000, it only takes lows below that
        ' value.
        Dim xxP3 As Double = 50000
        Chart1.Annotations.Clear()

        Dim xx As Integer
        ' xx = 1 is the newest candle (the list's last element) and xx = Days is the oldest, so
        ' lstCandles needs at least Days entries.
        For xx = 1 To My.Settings.Days
            txtOpen.Text = lstCandles(lstCandles.Count - xx).xOpen
            txtHigh.Text = lstCandles(lstCandles.Count - xx).xHigh
            txtLow.Text = lstCandles(lstCandles.Count - xx).xLow
            txtClose.Text = lstCandles(lstCandles.Count - xx).xClose
            txtVol.Text = lstCandles(lstCandles.Count - xx).xVol

            If xx = 1 Then
                ' The newest values are read back from the text boxes, so the xv fields hold them
                ' as converted from text.
                xvClose = txtClose.Text
                xvOpen = txtOpen.Text
                xvHigh = txtHigh.Text
                xvLow = txtLow.Text
                xvVol = txtVol.Text
            End If

            Dim xxCandle As CandleStick
            ' Counted back from the newest: xid 0 is the newest candle, xid Days-1 the oldest.
            xxCandle.xid = xx - 1
            xxCandle.xDate = lstCandles(lstCandles.Count - xx).xDate
            xxCandle.xHigh = lstCandles(lstCandles.Count - xx).xHigh
            xxCandle.xLow = lstCandles(lstCandles.Count - xx).xLow
            xxCandle.xOpen = lstCandles(lstCandles.Count - xx).xOpen
            xxCandle.xClose = lstCandles(lstCandles.Count - xx).xClose
            xxCandle.xVol = lstCandles(lstCandles.Count - xx).xVol
            lstSmallStocks.Add(xxCandle)
            ' The sum of rounded lows gives the "Average" shown, an average of lows: lows 10.004
            ' and 11.996 over 2 days give (10 + 12) / 2 = 11.
            xxP1 = xxP1 + Math.Round(lstCandles(lstCandles.Count - xx).xLow, 2)

            If xxP3 > lstCandles(lstCandles.Count - xx).xLow Then
                xxP3 = lstCandles(lstCandles.Count - xx).xLow
            End If

        Next
        ' Oldest first matches the plotting order below and the PointIndex lookups in
        ' Chart1_MouseMove.
        lstSmallStocks.Reverse()
        txtAvg.Text = Math.Round(xxP1 / My.Settings.Days, 2)
        xvAv = txtAvg.Text

        Dim xxPLA
        ' The Y axis floor is 75% of the lowest low, clamped at 0: a lowest low of 40.6 gives
        ' 30.45, floored to 30; only a negative low gets clamped.
        If xxP3 - xxP3 * 0.25 < 0 Then
            xxPLA = 0
        Else
            xxPLA = xxP3 - xxP3 * 0.25
        End If

        Chart1.ChartAreas.Clear()
        Chart1.ChartAreas.Add("Chart 1")
        With Chart1.ChartAreas(0)
            .AxisX.MajorGrid.Interval = 5
            .AxisX.MajorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.DashDot
            .AxisX.MinorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Dot
            .AxisX.MinorGrid.LineColor = Color.LightGray
            .AxisX.MajorGrid.LineColor = Color.LightGray

            .AxisY.MajorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.DashDot
            .AxisY.MinorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Dot
            .AxisY.MinorGrid.LineColor = Color.LightGray
            .AxisY.MajorGrid.LineColor = Color.LightGray
            .AxisX.Minimum = 0
            .AxisY.Minimum = Math.Floor(xxPLA)
        End With

        Chart1.Series.Clear()
        ' The overlays go with their series: their buttons are dropped and the numbering starts
        ' again, so a second build numbers its overlays by their new series index.
        For Each xOldButton In pnlIndicators.Controls.OfType(Of System.Windows.Forms.Button)().Where(Function(b) b.Text.Contains("(")).ToList()
            xOldButton.Dispose()
        Next
        ' Series 0 will be the candles, so the overlays added next get indices 1, 2, … matching
        ' the count.
        TimeSeriesI = 0

        Chart1.Series.Add("Series 1")
        ' Candlestick custom properties: green for a close above the open, red for a close below
        ' it.
        Chart1.Series(0)("PriceUpColor") = "Green"
        Chart1.Series(0)("PriceDownColor") = "Red"
        With Chart1.Series(0)
            .Color = Color.Blue
            .ChartType = DataVisualization.Charting.SeriesChartType.Candlestick
            .IsVisibleInLegend = False
        End With

        For Each rec In lstSmallStocks
            With Chart1.Series(0)
                ' The X value is the date; the Y values go in the High, Low, Open, Close order the
                ' candlestick type expects.
                .Points.AddXY(rec.xDate,
                        Math.Round(rec.xHigh, 2),
                        Math.Round(rec.xLow, 2),
                        Math.Round(rec.xOpen, 2),
                        Math.Round(rec.xClose, 2))
            End With
        Next

        'LOAD SAVED INDICATORS
        If My.Settings.indicatorpredsetts.Length > 5 Then
            ' Saved format is "NA;EMA|period|argb;SMA|period|argb…"; the leading "NA" has no "|"
            ' and is skipped, and the length check skips a string with no entries.
            Dim xnew0 = My.Settings.indicatorpredsetts.Split(";")
            For Each itm As String In xnew0
                If itm.Contains("|") Then
                    Dim itmxs1 = itm.Split("|")
                    If itmxs1(0) = "EMA" Then
                        ' The third field is the colour's ARGB integer as text, converted
                        ' implicitly for FromArgb.
                        Dim xeColor As Color = Color.FromArgb(itmxs1(2))
                        AddEMA(itmxs1(1), xeColor)
                    End If

                    If itmxs1(0) = "SMA" Then
                        Dim xsColor As Color = Color.FromArgb(itmxs1(2))
                        AddSMA(itmxs1(1), xsColor)
                    End If
                End If
            Next
        End If
        ' The loop left the oldest candle's values in the text boxes, so the newest values and the
        ' average are put back.
        txtClose.Text = xvClose
        txtOpen.Text = xvOpen
        txtHigh.Text = xvHigh
        txtLow.Text = xvLow
        txtVol.Text = xvVol
        txtAvg.Text = xvAv
        lblVol.Text = "Average:"
        Return True
    End Function

    ''' <summary>
    ''' Builds one string per candle, the open directly followed by an 18-period EMA with no
    ''' separator, and returns them oldest first. The EMA is computed over lstXQ but indexed by
    ''' lstCandles' count, so the two lists must be the same length.
    ''' </summary>
    Public Function GetCandleMLData() As List(Of String)
        Dim lstData As List(Of String) = New List(Of String)
        ' Clearing lstSmallStocks makes hover lookups throw into the Catch until GenChart runs
        ' again.
        lstSmallStocks = New List(Of CandleStick)

        Dim EMA = Skender.Stock.Indicators.Indicator.GetEma(lstXQ, lookBackPeriods:=18)

        ' Stopping at Count - 1 leaves out the oldest entry.
        For xx = 1 To lstXQ.Count - 1
            lstData.Add(lstCandles(lstCandles.Count - xx).xOpen & EMA(lstCandles.Count - xx).Ema)
        Next
        lstData.Reverse()
        Return lstData
    End Function

    Private Sub Chart1_MouseMove(sender As Object, e As MouseEventArgs) Handles Chart1.MouseMove
        Dim xResult As System.Windows.Forms.DataVisualization.Charting.HitTestResult
        Try
            xResult = Chart1.HitTest(e.X, e.Y)
            ' A data point of any series is looked up by its position in lstSmallStocks; overlays
            ' share positions 0 to xp-1 with the candles.
            If xResult.ChartElementType = DataVisualization.Charting.ChartElementType.DataPoint _
                Or xResult.ChartElementType = DataVisualization.Charting.ChartElementType.LegendItem Then
                Me.Cursor = System.Windows.Forms.Cursors.Hand
                txtClose.Text = lstSmallStocks.Item(xResult.PointIndex).xClose
                txtOpen.Text = lstSmallStocks.Item(xResult.PointIndex).xOpen
                txtHigh.Text = lstSmallStocks.Item(xResult.PointIndex).xHigh
                txtLow.Text = lstSmallStocks.Item(xResult.PointIndex).xLow
                txtVol.Text = lstSmallStocks.Item(xResult.PointIndex).xVol
                txtAvg.Text = lstSmallStocks.Item(xResult.PointIndex).xDate
                lblVol.Text = "Date:"
            ElseIf xResult.ChartElementType <> DataVisualization.Charting.ChartElementType.[Nothing] _
                And Not (xResult.ChartElementType = DataVisualization.Charting.ChartElementType.PlottingArea) Then
                Me.Cursor = System.Windows.Forms.Cursors.Hand
                txtClose.Text = xvClose
                txtOpen.Text = xvOpen
                txtHigh.Text = xvHigh
                txtLow.Text = xvLow
                txtVol.Text = xvVol
                txtAvg.Text = xvAv
                lblVol.Text = "Average:"
            Else
                Me.Cursor = System.Windows.Forms.Cursors.Default
            End If

        Catch ex As Exception
            ' Any failure, such as a PointIndex past the end of lstSmallStocks, just resets the
            ' cursor.
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    Private Sub btnIndicators_Click(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Number of overlay series added since the last GenChart, which equals the index of the newest
    ''' overlay in Chart1.Series.
    ''' </summary>
    Dim TimeSeriesI As Integer
    Public Sub AddEMA(xpx As Integer, clr As Color)
        TimeSeriesI = TimeSeriesI + 1
        ' Computed over the whole lstXQ history, then only the last xp values are kept, so older
        ' data warms up the average.
        Dim EMA = Skender.Stock.Indicators.Indicator.GetEma(lstXQ, lookBackPeriods:=xpx)

        Dim series1 As DataVisualization.Charting.Series = Chart1.Series.Add("EMA-" & xpx)
        With series1
            .Color = clr
            .ChartType = DataVisualization.Charting.SeriesChartType.Spline
            .IsVisibleInLegend = False
        End With

        Dim xlst As New List(Of Double)
        For x = 1 To xp
            ' .Value throws if a result in the window is still empty, so lstXQ needs enough
            ' history before the window for the period.
            xlst.Add(Convert.ToDouble(EMA(EMA.Count - x).Ema.Value))
        Next
        xlst.Reverse()
        For i = 1 To xp
            ' X runs 1 to xp while the candles use dates; the label copy below lines the overlay
            ' up by position instead.
            series1.Points.AddXY(i, xlst(i - 1))
        Next

        Dim xtc As Integer = 0
        ' The overlay point at each position gets the candle's axis label; both series have xp
        ' points.
        For Each xemaitm In Chart1.Series(0).Points
            series1.Points.Item(xtc).AxisLabel = xemaitm.AxisLabel
            xtc = xtc + 1
        Next

        Dim xnewbkbutton As New System.Windows.Forms.Button
        ' For example, "EMA-20(3)": the number in brackets is the series index that removal uses,
        ' and the saver reads the period after the "-".
        xnewbkbutton.Text = "EMA-" & xpx & "(" & TimeSeriesI & ")"
        xnewbkbutton.BackColor = clr
        xnewbkbutton.Size = btnIndicators.Size
        xnewbkbutton.ForeColor = IdealTextColor(xnewbkbutton.BackColor)
        pnlIndicators.Controls.Add(xnewbkbutton)
        AddHandler xnewbkbutton.Click, AddressOf btnIndicatorsRem_Click
    End Sub

    ''' <summary>
    ''' Same path as AddEMA, with a simple moving average; its "SMA-period(n)" button text is what
    ''' saving and removal parse.
    ''' </summary>
    Public Sub AddSMA(xpx As Integer, clr As Color)
        TimeSeriesI = TimeSeriesI + 1
        Dim SMA = Skender.Stock.Indicators.Indicator.GetSma(lstXQ, lookBackPeriods:=xpx)
        Dim series1 As DataVisualization.Charting.Series = Chart1.Series.Add("SMA-" & xpx)
        With series1
            .Color = clr
            .ChartType = DataVisualization.Charting.SeriesChartType.Spline
            .IsVisibleInLegend = False
        End With

        Dim xlst As New List(Of Double)
        For x = 1 To xp
            xlst.Add(Convert.ToDouble(SMA(SMA.Count - x).Sma.Value))
        Next

        xlst.Reverse()
        For i = 1 To xp
            series1.Points.AddXY(i, xlst(i - 1))
        Next
        Dim xtc As Integer = 0
        For Each xemaitm In Chart1.Series(0).Points
            series1.Points.Item(xtc).AxisLabel = xemaitm.AxisLabel
            xtc = xtc + 1
        Next
        Dim xnewbkbutton As New System.Windows.Forms.Button
        xnewbkbutton.Text = "SMA-" & xpx & "(" & TimeSeriesI & ")"
        xnewbkbutton.BackColor = clr
        xnewbkbutton.Size = btnIndicators.Size
        xnewbkbutton.ForeColor = IdealTextColor(xnewbkbutton.BackColor)
        pnlIndicators.Controls.Add(xnewbkbutton)
        AddHandler xnewbkbutton.Click, AddressOf btnIndicatorsRem_Click
    End Sub

    Private Sub btnIndicatorsRem_Click(sender As Object, e As EventArgs)
        Dim xctrlinprogr As System.Windows.Forms.Button = sender
        Dim xresult As DialogResult = MessageBox.Show("Remove indicator " & xctrlinprogr.Text & "?",
                                  "Confirm",
                                  MessageBoxButtons.YesNo,
                                  MessageBoxIcon.Question)
        If xresult = DialogResult.No Then
            Exit Sub
        ElseIf xresult = DialogResult.Yes Then
            pnlIndicators.Controls.Remove(xctrlinprogr)
            RemoveHandler xctrlinprogr.Click, AddressOf btnIndicatorsRem_Click
            Dim xstr = xctrlinprogr.Text.Split("(")
            ' Removing a series shifts every later series down by one, so buttons with higher
            ' numbers are renumbered to match. With buttons (1), (2) and (3), removing (2) turns
            ' (3) into (2).
            Chart1.Series.RemoveAt(xstr(1).Replace(")", ""))
            TimeSeriesI = TimeSeriesI - 1
            For Each itmxx In pnlIndicators.Controls
                Dim xtxtc As System.Windows.Forms.Button = TryCast(itmxx, System.Windows.Forms.Button)
                If xtxtc Is Nothing Then Continue For
                If xtxtc.Text.Contains("(") Then
                    Dim xstr2 = xtxtc.Text.Split("(")
                    If CInt(xstr2(1).Replace(")", "")) > CInt(xstr(1).Replace(")", "")) Then
                        xtxtc.Text = xstr2(0) & "(" & CInt(xstr2(1).Replace(")", "")) - 1 & ")"
                    End If
                End If

            Next
        End If
    End Sub

    Public Function IdealTextColor(bg As Color) As Color
        Dim nThreshold As Integer = 105
        ' Weighted luminance with 0.299/0.587/0.114. Yellow (255,255,0) gives about 226, so 255 -
        ' 226 = 29 < 105 and the text is black. Navy (0,0,128) gives 15 and 240, so the text is
        ' white.
        Dim bgDelta As Integer = Convert.ToInt32((bg.R * 0.299) + (bg.G * 0.587) + (bg.B * 0.114))
        Dim foreColor As Color = If((255 - bgDelta < nThreshold), Color.Black, Color.White)
        Return foreColor
    End Function
    Private Sub btnSaveIndicators_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Draws a dotted horizontal line at xval across the window; xpx only appears in the series
    ''' name.
    ''' </summary>
    Public Sub AddSupport(xpx As Integer, xval As Double)
        ' Adds no button, so this line cannot be removed from the indicator panel; it still counts
        ' in TimeSeriesI, which numbers the overlay buttons by their series index.
        TimeSeriesI = TimeSeriesI + 1
        Dim series1 As DataVisualization.Charting.Series = Chart1.Series.Add("Support - Resistance - " & xpx)
        With series1
            .Color = Color.Firebrick
            .ChartType = DataVisualization.Charting.SeriesChartType.Line
            .BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dot
            .IsVisibleInLegend = False
        End With
        Dim xlst As New List(Of Double)
        For x = 1 To xp
            xlst.Add(xval)
        Next

        xlst.Reverse()
        For i = 1 To xp
            series1.Points.AddXY(i, xlst(i - 1))
        Next
        Dim xtc As Integer = 0
        For Each xemaitm In Chart1.Series(0).Points
            series1.Points.Item(xtc).AxisLabel = xemaitm.AxisLabel
            xtc = xtc + 1
        Next

    End Sub

    Private Sub btnIndicators_Click_1(sender As Object, e As EventArgs) Handles btnIndicators.Click
        Dim xfrm = New frmIndicator
        ' frmIndicator is shown modally, then IndicatorToAdd is read as "TYPE|period|argb", as in
        ' the saved format.
        xfrm.ShowDialog()
        If IndicatorToAdd <> "" Then
            Dim xnew0 = IndicatorToAdd.Split("|")
            If xnew0(0) = "EMA" Then
                Dim xeColor As Color = Color.FromArgb(xnew0(2))
                AddEMA(xnew0(1), xeColor)
            End If

            If xnew0(0) = "SMA" Then
                Dim xsColor As Color = Color.FromArgb(xnew0(2))
                AddSMA(xnew0(1), xsColor)
            End If
        End If
    End Sub

    Private Sub btnSaveIndicators_Click_1(sender As Object, e As EventArgs) Handles btnSaveIndicators.Click
        ' Every saved string starts with "NA" and adds ";TYPE|period|argb" per overlay button. The
        ' panel's button order becomes the replay order, and so the series order, at the next
        ' GenChart.
        Dim xResultIn As String = "NA"
        For Each xCtrl In pnlIndicators.Controls
            Dim xCtrlT As System.Windows.Forms.Button = TryCast(xCtrl, System.Windows.Forms.Button)
            If xCtrlT Is Nothing Then Continue For
            Dim xstr0 = xCtrlT.Text.Split("(")
            If xCtrlT.Text.Contains("(") Then
                If xCtrlT.Text.Contains("EMA") Then
                    ' "EMA-20(3)" is split at "(" into "EMA-20", then at "-" so Eo(1) is "20".
                    Dim Eo = xstr0(0).Split("-")
                    xResultIn = xResultIn & ";" & "EMA|" & Eo(1) & "|" & xCtrlT.BackColor.ToArgb()
                End If
                If xCtrlT.Text.Contains("SMA") Then
                    Dim Eo = xstr0(0).Split("-")
                    xResultIn = xResultIn & ";" & "SMA|" & Eo(1) & "|" & xCtrlT.BackColor.ToArgb()
                End If
            End If
        Next
        ' Settings are written to disk at once, so the next GenChart replays these overlays.
        My.Settings.indicatorpredsetts = xResultIn
        My.Settings.Save()
    End Sub

End Class
