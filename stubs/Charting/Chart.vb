' Stand-in for System.Windows.Forms.DataVisualization.Charting (Mono's copy throws NotImplementedException):
' only the members MarketInvestorPro calls. The Chart control draws its model (Model.vb) with ZedGraph,
' one pane per chart area, stacked top to bottom.
Imports ZedGraph

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Class Chart
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Private initializing As Boolean
        ' The panes as last drawn on screen, for HitTest; Nothing after a change.
        Private drawn As MasterPane

        Public ReadOnly Property ChartAreas As ChartAreaCollection
        Public ReadOnly Property Series As SeriesCollection
        Public ReadOnly Property Legends As LegendCollection
        Public ReadOnly Property Annotations As New AnnotationCollection

        Public Sub New()
            ChartAreas = New ChartAreaCollection(Me)
            Series = New SeriesCollection(Me)
            Legends = New LegendCollection(Me)
            BackColor = Color.White
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
            initializing = True
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
            initializing = False
            Invalidate()
        End Sub

        ' Called by the collections and points on every change: the next paint rebuilds the panes.
        Friend Sub Changed()
            drawn = Nothing
            If Not initializing Then Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            drawn = Build(e.Graphics, ClientSize)
            drawn.Draw(e.Graphics)
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            drawn = Nothing
            MyBase.OnResize(e)
        End Sub

        ' The callers pass Windows paths (StartupPath & "\images\charts\x.png"): the file is written
        ' through a FileStream, whose path Mono maps (MONO_IOMAP) where GDI+ would take it literally.
        Public Sub SaveImage(imageFileName As String, format As ChartImageFormat)
            Using bmp As New Bitmap(Math.Max(1, Width), Math.Max(1, Height)), g = Graphics.FromImage(bmp),
                  file As New IO.FileStream(imageFileName, IO.FileMode.Create)
                Build(g, bmp.Size).Draw(g)
                bmp.Save(file, Imaging.ImageFormat.Png)
            End Using
        End Sub

        ' The topmost point under (x, y): a candle's body or wick, or within 5 pixels of a line point.
        Public Function HitTest(x As Integer, y As Integer) As HitTestResult
            Dim pt As New PointF(x, y)
            If drawn Is Nothing Then
                Using bmp As New Bitmap(1, 1), g = Graphics.FromImage(bmp)
                    drawn = Build(g, ClientSize)
                End Using
            End If
            For Each pane As GraphPane In drawn.PaneList
                Dim index As Integer, dataX, dataY As Double
                If pane.Legend.FindPoint(pt, pane, pane.CalcScaleFactor(), index) Then
                    Return New HitTestResult(ChartElementType.LegendItem, -1)
                End If
                If Not pane.Chart.Rect.Contains(pt) Then Continue For
                ' Reverse-transforming any point makes ZedGraph set up the pixel scales used below.
                pane.ReverseTransform(pt, dataX, dataY)
                Dim scaleX = pane.XAxis.Scale, scaleY = pane.YAxis.Scale
                Dim halfWidth = Math.Max(3, Math.Abs(scaleX.Transform(1) - scaleX.Transform(0)) / 2)
                For c = pane.CurveList.Count - 1 To 0 Step -1
                    Dim curve = pane.CurveList(c)
                    For i = 0 To curve.Points.Count - 1
                        Dim p = curve.Points(i)
                        Dim dx = Math.Abs(scaleX.Transform(p.X) - x)
                        Dim hit As Boolean
                        If TypeOf p Is StockPt Then
                            hit = dx <= halfWidth AndAlso y >= scaleY.Transform(p.Y) - 2 AndAlso y <= scaleY.Transform(p.Z) + 2
                        Else
                            hit = Math.Sqrt(dx * dx + (scaleY.Transform(p.Y) - y) ^ 2) <= 5
                        End If
                        If hit Then Return New HitTestResult(ChartElementType.DataPoint, i)
                    Next
                Next
                Return New HitTestResult(ChartElementType.PlottingArea, -1)
            Next
            Return New HitTestResult(ChartElementType.Nothing, -1)
        End Function

        ' Builds ZedGraph panes of the given size from the current areas and series.
        Private Function Build(g As Graphics, size As Size) As MasterPane
            Dim master As New MasterPane("", New RectangleF(0, 0, size.Width, size.Height))
            master.Title.IsVisible = False
            master.Border.IsVisible = False
            master.Fill = New Fill(BackColor)
            master.Margin.All = 0
            master.InnerPaneGap = 0
            Dim panes As New Dictionary(Of String, GraphPane)
            For Each area In ChartAreas.List
                Dim pane = BuildPane(g, area)
                master.Add(pane)
                If Not panes.ContainsKey(area.Name) Then panes.Add(area.Name, pane)
            Next
            If master.PaneList.Count = 0 Then Return master
            master.SetLayout(g, PaneLayout.SingleColumn)
            master.AxisChange(g)
            ' An aligned area takes the horizontal plot position of the area it names.
            For i = 0 To ChartAreas.List.Count - 1
                Dim other As GraphPane = Nothing
                If panes.TryGetValue(ChartAreas.List(i).AlignWithChartArea, other) AndAlso other IsNot master.PaneList(i) Then
                    Dim own = master.PaneList(i).Chart.Rect
                    master.PaneList(i).Chart.Rect = New RectangleF(other.Chart.Rect.X, own.Y, other.Chart.Rect.Width, own.Height)
                End If
            Next
            Return master
        End Function

        Private Function BuildPane(g As Graphics, area As ChartArea) As GraphPane
            Dim pane As New GraphPane
            pane.IsFontsScaled = False
            pane.Title.IsVisible = False
            pane.Border.IsVisible = False
            pane.Fill = New Fill(BackColor)
            pane.Chart.Fill = New Fill(BackColor)
            pane.Legend.IsVisible = Legends.List.Count > 0
            pane.Legend.Position = LegendPos.Right
            pane.Legend.Border.IsVisible = False
            SetFont(pane.Legend.FontSpec)

            Dim labels As New Dictionary(Of Double, String)
            Dim minX = Double.MaxValue, maxX = Double.MinValue
            For Each s In Series.List
                ' A series whose area name matches no area goes to the first area.
                If s.ChartArea <> area.Name AndAlso (ChartAreas.List(0) IsNot area OrElse ChartAreas.List.Exists(Function(a) a.Name = s.ChartArea)) Then Continue For
                ' Points added with text x values (all XValue 0) are placed at 1, 2, 3, ...
                Dim indexed = s.Points.List.All(Function(p) p.XValue = 0)
                Dim curve As CurveItem
                If s.ChartType = SeriesChartType.Candlestick Then
                    Dim list As New StockPointList
                    Dim item = pane.AddJapaneseCandleStick(s.Name, list)
                    item.Stick.Color = s.Color
                    item.Stick.IsAutoSize = True
                    item.Stick.RisingFill = New Fill(PriceColor(s("PriceUpColor"), s.Color))
                    item.Stick.FallingFill = New Fill(PriceColor(s("PriceDownColor"), s.Color))
                    item.Stick.RisingBorder = New Border(s.Color, 1)
                    item.Stick.FallingBorder = New Border(s.Color, 1)
                    curve = item
                Else
                    Dim item = pane.AddCurve(s.Name, New PointPairList, s.Color, SymbolType.None)
                    item.Line.IsSmooth = s.ChartType = SeriesChartType.Spline
                    item.Line.SmoothTension = 0.5F
                    item.Line.Style = If(s.BorderDashStyle = ChartDashStyle.Dot, Drawing2D.DashStyle.Dot,
                        If(s.BorderDashStyle = ChartDashStyle.DashDot, Drawing2D.DashStyle.DashDot, Drawing2D.DashStyle.Solid))
                    curve = item
                End If
                curve.Label.IsVisible = s.IsVisibleInLegend
                For i = 0 To s.Points.List.Count - 1
                    Dim p = s.Points.List(i)
                    Dim x = If(indexed, i + 1, p.XValue)
                    If p.YValues.Length >= 4 Then
                        curve.AddPoint(New StockPt(x, p.YValues(0), p.YValues(1), p.YValues(2), p.YValues(3), 0))
                    Else
                        curve.AddPoint(x, p.YValues(0))
                    End If
                    If p.AxisLabel <> "" AndAlso Not labels.ContainsKey(x) Then labels.Add(x, p.AxisLabel)
                    minX = Math.Min(minX, x)
                    maxX = Math.Max(maxX, x)
                Next
            Next

            SetAxis(pane.XAxis, area.AxisX)
            SetAxis(pane.YAxis, area.AxisY)
            ' Like indexed points on the original chart, the x range leaves one unit on each side.
            If minX <= maxX Then
                If Double.IsNaN(area.AxisX.Minimum) Then pane.XAxis.Scale.Min = minX - 1
                If Double.IsNaN(area.AxisX.Maximum) Then pane.XAxis.Scale.Max = maxX + 1
            End If
            If labels.Count > 0 Then
                ' X tick labels are the points' axis labels, thinned so that they do not overlap.
                pane.XAxis.Scale.IsPreventLabelOverlap = False
                Dim widest = labels.Values.Max(Function(t) g.MeasureString(t, Font).Width) + 8
                AddHandler pane.XAxis.ScaleFormatEvent,
                    Function(p As GraphPane, axis As ZedGraph.Axis, value As Double, index As Integer) As String
                        Dim text As String = Nothing
                        If Not labels.TryGetValue(value, text) Then Return ""
                        Dim stepPixels = p.Chart.Rect.Width * axis.Scale.MajorStep / (axis.Scale.Max - axis.Scale.Min)
                        Dim stride = If(stepPixels > 0, Math.Ceiling(widest / stepPixels), 1)
                        Return If(Math.Round(value / axis.Scale.MajorStep) Mod stride = 0, text, "")
                    End Function
            End If
            Return pane
        End Function

        Private Sub SetAxis(target As ZedGraph.Axis, source As Axis)
            target.Title.IsVisible = False
            SetFont(target.Scale.FontSpec)
            If Not Double.IsNaN(source.Minimum) Then target.Scale.Min = source.Minimum
            If Not Double.IsNaN(source.Maximum) Then target.Scale.Max = source.Maximum
            If Not Double.IsNaN(source.MajorGrid.Interval) Then target.Scale.MajorStep = source.MajorGrid.Interval
            If Not Double.IsNaN(source.MinorGrid.Interval) Then target.Scale.MinorStep = source.MinorGrid.Interval
            SetGrid(target.MajorGrid, source.MajorGrid)
            SetGrid(target.MinorGrid, source.MinorGrid)
            target.MajorGrid.IsZeroLine = False
        End Sub

        Private Shared Sub SetGrid(target As MinorGrid, source As Grid)
            target.IsVisible = source.Enabled
            target.Color = source.LineColor
            ' ZedGraph grids take one dash length and one gap: a dot is 1 on 2 off, a dash-dot 5 on 2 off.
            target.DashOn = If(source.LineDashStyle = ChartDashStyle.DashDot, 5, 1)
            target.DashOff = If(source.LineDashStyle = ChartDashStyle.NotSet, 0, 2)
        End Sub

        Private Sub SetFont(spec As FontSpec)
            spec.Family = Font.FontFamily.Name
            spec.Size = Font.SizeInPoints
        End Sub

        ' A custom price colour is a colour name such as "Green"; unset, the series colour.
        Private Shared Function PriceColor(name As String, fallback As Color) As Color
            Return If(String.IsNullOrEmpty(name), fallback, Color.FromName(name))
        End Function
    End Class

End Namespace
