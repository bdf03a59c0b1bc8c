Imports System.IO

''' <summary>One test per analysis job (finder, current and historical indicators, window strip), driven from its entry.</summary>
Public Class AnalysisTests
    ''' <summary>
    ''' A full finder round from one entry: a find with every filter open, Ignore on rows, Save and
    ''' Recall across a new window, View into the charts and back, and where a viewed stock lands in
    ''' the watchlist.
    ''' </summary>
    <Fact>
    Public Sub StockFinder_FindIgnoreSaveRecallView()
        Run(Sub()
                Dim main = StartApp()
                Dim finder = OpenFinder(main)
                ' With prices from 0 to 100000, volume and ATR above 0 and both indicator filters
                ' off, the assertion below expects every listed stock, in the order of lstStocks.
                Find(finder, "0", "100000", "0", ignoreStoch:=True, ignoreAverages:=True, atr:="0")
                Assert.Equal(lstStocks.Select(Function(s) s.xSymbol), Found(finder))
                Assert.Equal(lstStocks(0).xLastSale.ToString(), finder.dgStocks.Rows(0).Cells(1).Value.ToString())
                ' A find saves its result as one string, each symbol preceded by "~"; found AAPL
                ' and MSFT would give "~AAPL~MSFT".
                Assert.Equal("~" & String.Join("~", Found(finder)), Settings.strArrFoundSyms)
                Assert.Equal("Stock Finder list saved", Seen.Last())
                ' Ignore before any row is clicked, and again on a row already ignored, removes nothing.
                Click(finder.btnIgnore)
                ' The row count is unchanged, so an Ignore with no row picked removes nothing.
                Assert.Equal(lstStocks.Count, finder.dgStocks.Rows.Count)
                ClickRow(finder, 0)
                Click(finder.btnIgnore)
                Click(finder.btnIgnore)
                ' Only the first stock is gone, so the second Ignore did not remove the row that
                ' moved up into its place.
                Assert.Equal(lstStocks.Skip(1).Select(Function(s) s.xSymbol), Found(finder))
                Reply("OK")
                ' Save, with its OK queued, rewrites the saved string without the ignored stock.
                Click(finder.btnSave)
                Dim saved = lstStocks.Skip(1).Select(Function(s) s.xSymbol).ToList()
                Assert.Equal("~" & String.Join("~", saved), Settings.strArrFoundSyms)
                finder.Close()
                finder = OpenFinder(main)
                ' A new window has its own grid, so the rows that follow can only have come from
                ' the string kept in Settings.
                Click(finder.btnRecall)
                Assert.Equal(saved, Found(finder))
                Dim row = saved.IndexOf("NVDA")
                ClickRow(finder, row)
                Dim title = "", charts = 0
                ' Runs while the chart window that View opens is up: it records the title and the
                ' number of chart panels, then closes the window so View can return to the finder;
                ' the queued Yes answers "Keep in Watchlist?".
                Reply(Sub(f)
                          title = f.Text
                          charts = CType(f, frmTest).pnlLayout.Controls.Count
                          f.Close()
                      End Sub)
                Reply("Yes")
                Click(finder.btnView)
                WaitFor(Function() finder.Visible)
                Assert.Equal("Technical Indicators - NVDA", title)
                ' Five panels, one each for candles, stochastic, MACD, ATR and RSI, as the next
                ' test names them.
                Assert.Equal(5, charts)
                Assert.Equal("Keep in Watchlist?", Seen.Last())
                ' Keeping the stock puts NVDA in the first column of row 7 and makes it the
                ' current symbol.
                Assert.Equal("NVDA", Watch(main)(7, 0).Text)
                Assert.Equal("NVDA", currSym)
                ' A fetching Find after Recall lists each found stock once.
                Find(finder, "0", "100000", "0", ignoreStoch:=True, ignoreAverages:=True, atr:="0")
                ' Equal to lstStocks, so rows already shown by Recall are not listed a second
                ' time.
                Assert.Equal(lstStocks.Select(Function(s) s.xSymbol), Found(finder))
                ' With an empty watchlist, View and a double-click put the stock on its first row.
                For i = 2 To 7
                    ' Each upward delete pulls the next row into row 2, so six deletions clear
                    ' rows 2 to 7.
                    Watch(main)(2, 0).EntireRow.Delete(SpreadsheetGear.DeleteShiftDirection.Up)
                Next
                For Each viewed In {"MSFT", "KO"}
                    ' The handler reads row 2 while the chart window is still open; the queued No
                    ' then declines keeping the stock, so the row is checked only at that moment.
                    Dim first = ""
                    Reply(Sub(f)
                              first = Watch(main)(2, 0).Text
                              f.Close()
                          End Sub)
                    Reply("No")
                    ' The row is looked up by symbol, since grid order is what Found returns.
                    ClickRow(finder, Found(finder).IndexOf(viewed))
                    If viewed = "MSFT" Then
                        Click(finder.btnView)
                    Else
                        DoubleClickRow(finder.dgStocks, Found(finder).IndexOf(viewed))
                    End If
                    WaitFor(Function() finder.Visible)
                    Assert.Equal(viewed, first)
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub CurrentIndicators_ChartsScansOverlaysAndPngs()
        Run(Sub()
                Dim main = StartApp()
                SelectStock(main, 2)
                ' One second is taken off as a margin, so a chart image written right after the
                ' click still counts as newer.
                Dim started = Date.Now.AddSeconds(-1)
                main.btnCurrentIndicators.PerformClick()
                Dim win = Form1.frmTechIndicators
                Assert.Equal("Technical Indicators - AAPL", win.Text)
                Assert.Equal({"ctrlCandles", "ctrlStoch", "ctrlMACD", "ctrlATR", "ctrlRSI"}, win.pnlLayout.Controls.Cast(Of Control)().Select(Function(c) c.GetType().Name))
                For Each png In {"candles", "stoch", "macd", "atr", "rsi"}
                    ' A write time later than started shows that this build rewrote the image.
                    Assert.True(File.GetLastWriteTime(Path.Combine(AppPath, "images", "charts", png & ".png")) > started, png)
                Next
                ' What the scans answered, as the panels and the candle chart show it.
                Dim scan = Function(api As String) Newtonsoft.Json.Linq.JObject.Parse(New Net.WebClient().DownloadString("https://finnhub.io/api/v1/scan/" & api & "?symbol=AAPL&resolution=D&token=x"))
                Dim suggest = scan("technical-indicator")("technicalAnalysis")
                ' The first four labels of the suggestion panel hold the buy, neutral and sell
                ' counts, then the signal.
                Assert.Equal({"Buy: " & suggest("count")("buy").ToString(), "Neutral: " & suggest("count")("neutral").ToString(), "Sell: " & suggest("count")("sell").ToString(), "Signal: " & suggest("signal").ToString()}, LabelTexts(win.fPanelSug).Take(4))
                Dim patterns = scan("pattern")("points")
                ' Only the "Pattern Name: " labels are compared; the panel's other labels are not
                ' checked.
                Assert.Equal(patterns.Select(Function(p) "Pattern Name: " & p("patternname").ToString()), LabelTexts(win.fpanelPat).Where(Function(t) t.StartsWith("Pattern Name: ")))
                Dim candles = Form1.xCandles
                ' Each low of the last Settings.Days candles is rounded to 2 places before
                ' averaging, and the mean is rounded again: lows 10.004 and 10.016 become 10.00
                ' and 10.02, shown as 10.01.
                Dim lows = lstCandles.Skip(lstCandles.Count - Settings.Days).Select(Function(c) Math.Round(c.xLow, 2))
                Assert.Equal(CStr(Math.Round(lows.Average(), 2)), candles.txtAvg.Text)
                Dim levels = scan("support-resistance")("levels").Count()
                ' One series per level, numbered from 0: three levels give "Support - Resistance -
                ' 0" to "Support - Resistance - 2", in that order.
                Assert.Equal(String.Join(",", Enumerable.Range(0, levels).Select(Function(i) "Support - Resistance - " & i)), String.Join(",", SeriesNames(candles).Where(Function(n) n.StartsWith("Support - Resistance - "))))
                ' An EMA overlay added, saved as the default, then removed.
                Reply(Sub(f)
                          Dim dlg = CType(f, frmIndicator)
                          dlg.txtEMAPeriod.Text = "50"
                          Click(dlg.btnEMA)
                      End Sub)
                Click(candles.btnIndicators)
                ' Each overlay also appears as a button whose text begins with its series name.
                Dim overlay = candles.pnlIndicators.Controls.OfType(Of Button)().Single(Function(b) b.Text.StartsWith("EMA-50("))
                Assert.Contains("EMA-50", SeriesNames(candles))
                Click(candles.btnSaveIndicators)
                ' The saved default is "NA;EMA|50|" followed by an integer that may be negative.
                Assert.Matches("^NA;EMA\|50\|-?\d+$", Settings.indicatorpredsetts)
                ' Taken before removal, so the check below shows that removing the EMA leaves the
                ' other series in the same order.
                Dim others = SeriesNames(candles).Where(Function(n) n <> "EMA-50").ToList()
                Reply("Yes")
                ' The overlay's button asks before removing it; the queued Yes confirms.
                overlay.PerformClick()
                Assert.Empty(candles.pnlIndicators.Controls.OfType(Of Button)().Where(Function(b) b.Text.StartsWith("EMA-50(")))
                Assert.Equal(others, SeriesNames(candles))
                ' An SMA overlay in a picked colour: the swatch shows it and the line is drawn in it.
                Dim swatch As Drawing.Color
                Reply(Sub(f)
                          Dim dlg = CType(f, frmIndicator)
                          dlg.ColorDialog1.Color = Drawing.Color.Red
                          Click(dlg.btnSMAColor)
                          swatch = dlg.btnSMAColor.BackColor
                          Click(dlg.btnSMA)
                      End Sub)
                Reply("OK")
                Click(candles.btnIndicators)
                ' Compared as ARGB because Color equality also compares names, and a colour read
                ' back from a control need not carry the name Red.
                Assert.Equal({Drawing.Color.Red.ToArgb(), Drawing.Color.Red.ToArgb()}, {swatch.ToArgb(), candles.Chart1.Series(SeriesNames(candles).IndexOf("SMA-18")).Color.ToArgb()})
                ' The saved default comes back on the next build.
                main.btnCurrentIndicators.PerformClick()
                ' A new build reloads the saved default, so the EMA-50 button is back.
                Assert.Contains("EMA-50(1)", Form1.xCandles.pnlIndicators.Controls.OfType(Of Button)().Select(Function(b) b.Text))
                ' Hovering a candle shows its values and date.
                Hover(Form1.xCandles)
                ' Once Hover stops, txtAvg holds the date of the candle under the mouse, which
                ' finds that candle in lstCandles.
                Dim shown = lstCandles.Single(Function(c) c.xDate = Form1.xCandles.txtAvg.Text)
                Assert.Equal(shown.xClose.ToString(), Form1.xCandles.txtClose.Text)
                Assert.Equal(shown.xHigh.ToString(), Form1.xCandles.txtHigh.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub TradeHistory_ShowsRecordedChartsAndPatterns()
        Run(Sub()
                Dim main = StartApp()
                Dim today = Date.Today.ToString("yyyy-MM-dd")
                Dim folder = Path.Combine(AppPath, "images", "charts", "AAPL", today)
                ' Today's snapshot folder is emptied first so only what this test records is
                ' found.
                If Directory.Exists(folder) Then Directory.Delete(folder, True)
                SelectStock(main, 2)
                ' The indicator window is open while trading, so the trade is recorded with a
                ' snapshot; the rule tests show a trade without one.
                main.btnCurrentIndicators.PerformClick()
                Dim recorded = LabelTexts(Form1.frmTechIndicators.fpanelPat)
                ShowPortfolio(main)
                Trade(main, True, 100, 10, "Yes")
                Settle(main)
                Trade(main, False, 110, 10, "Yes")
                Settle(main)
                main.btnHistoricalIndicators.PerformClick()
                Dim hist = Form1.frmHistorical
                ' Bought and sold on the same day, so the one period reads from today to today.
                Assert.Equal({today & " to " & today}, hist.txtPeriod.Items.Cast(Of String)())
                Assert.Equal("Recorded Indicators for: AAPL on " & today, hist.Text)
                ' Profit is 10 × (110 − 100) = 100.
                Assert.Equal("QTY: 10 - Cost: 100 - Sold: 110 - Profit / Loss: 100 - Duration: in 0 Day(s)", hist.lblData.Text)
                ' The percent is taken over the sale: 100 / (10 × 110) gives 9.09%, where over the
                ' cost it would be 10%; a gain is shown in green.
                Assert.Equal("TP/SL: Manual Trade - P/L Percent: 9.09%", hist.lblTPSL.Text)
                Assert.Equal(Drawing.Color.Green, hist.lblTPSL.ForeColor)
                Assert.Equal(Form1.xStoch.lblData.Text, hist.lblStoch.Text)
                ' The stored candle picture keeps the size of the live chart.
                Assert.Equal(Form1.xCandles.Chart1.Size, hist.picCandles.Image.Size)
                Assert.Equal(recorded, LabelTexts(hist.fpanelPat))
                hist.Close()
                Directory.Delete(folder, True)
            End Sub)
    End Sub

    <Fact>
    Public Sub WindowStrip_BringsToolWindowsBack()
        Run(Sub()
                Dim main = StartApp()
                SelectStock(main, 2)
                Dim finder = OpenFinder(main)
                Pump(500)
                main.btnCurrentIndicators.PerformClick()
                Dim charts = Form1.frmTechIndicators
                ' A higher stack index is higher on screen; the chart window, opened last, lies
                ' above the finder.
                WaitFor(Function() StackIndex(charts) > StackIndex(finder), 5)
                ' The strip lists the finder first with image 0, then the chart window with image
                ' 1.
                Assert.Equal({0, 1}, main.lvWindows.Items.Cast(Of ListViewItem)().Select(Function(i) i.ImageIndex))
                main.lvWindows.Items(0).Selected = True
                ' Clicking a selected entry raises its window above the other.
                Click(main.lvWindows)
                WaitFor(Function() StackIndex(finder) > StackIndex(charts), 5)
                main.lvWindows.Items(1).Selected = True
                Click(main.lvWindows)
                WaitFor(Function() StackIndex(charts) > StackIndex(finder), 5)
            End Sub)
    End Sub
End Class

''' <summary>Steps in the analysis windows, used by the analysis tests.</summary>
Friend Module AnalysisSteps
    ''' <summary>
    ''' The Finder button leaves the window in Form1.frmS.
    ''' </summary>
    Function OpenFinder(main As Form1) As frmFinder
        main.btnFinder.PerformClick()
        Return Form1.frmS
    End Function

    ''' <summary>Runs a scan with these criteria and waits until it has finished.</summary>
    Sub Find(finder As frmFinder, min As String, max As String, vol As String, Optional ignoreStoch As Boolean = False,
             Optional above As String = "20", Optional below As String = "34", Optional lookback As String = "1",
             Optional ignoreAverages As Boolean = False, Optional bull As Boolean = True, Optional atr As String = "0")
        ' Every criterion is set on each call, so values from an earlier Find never carry over.
        finder.txtCloseMin.Text = min
        finder.txtCloseMax.Text = max
        finder.txtVol.Text = vol
        finder.cbSIgnore.Checked = ignoreStoch
        finder.txtSAbove.Text = above
        finder.txtSBelow.Text = below
        finder.txtSDays.Text = lookback
        finder.cbEIgnore.Checked = ignoreAverages
        finder.rbEBull.Checked = bull
        ' Both radio buttons are set, so the direction does not depend on their grouping.
        finder.rbEBear.Checked = Not bull
        finder.txtATR.Text = atr
        ' The wait needs a message newer than this count and a re-enabled Find button, so the scan
        ' has ended and the queued OK has answered its closing message.
        Dim shown = Seen.Count
        Reply("OK")
        Click(finder.btnFind)
        WaitFor(Function() Seen.Count > shown AndAlso finder.btnFind.Enabled)
    End Sub

    Function Found(finder As frmFinder) As List(Of String)
        Return finder.dgStocks.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(0).Value.ToString()).ToList()
    End Function

    ''' <summary>A click on a result row.</summary>
    Sub ClickRow(finder As frmFinder, row As Integer)
        ' The grid's protected OnCellMouseClick is invoked by reflection, so its CellMouseClick
        ' handlers run as for a one-click left press in column 0.
        Dim args As New DataGridViewCellMouseEventArgs(0, row, 1, 1, New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
        GetType(DataGridView).GetMethod("OnCellMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(finder.dgStocks, {args})
    End Sub

    ''' <summary>A double-click on a row of a grid.</summary>
    Sub DoubleClickRow(grid As DataGridView, row As Integer)
        ' The same as ClickRow, with a click count of 2 and the double-click handler.
        Dim args As New DataGridViewCellMouseEventArgs(0, row, 1, 1, New MouseEventArgs(MouseButtons.Left, 2, 1, 1, 0))
        GetType(DataGridView).GetMethod("OnCellMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {args})
    End Sub

    ''' <summary>Waits until the price fetch that selecting a row starts has finished, as a user waits for the price.</summary>
    Function LabelTexts(panel As Control) As List(Of String)
        ' Only labels count, in the panel's control order.
        Return panel.Controls.OfType(Of Label)().Select(Function(l) l.Text).ToList()
    End Function

    ' The chart's series collection offers only an indexer.
    Function SeriesNames(candles As ctrlCandles) As List(Of String)
        Dim names As New List(Of String)
        ' The loop ends only when the index passes the last series and the indexer throws
        ' ArgumentOutOfRangeException.
        Try
            Do
                names.Add(candles.Chart1.Series(names.Count).Name)
            Loop
        Catch ex As ArgumentOutOfRangeException
        End Try
        Return names
    End Function

    ''' <summary>Moves the mouse over the candle chart until it rests on a candle.</summary>
    Sub Hover(candles As ctrlCandles)
        Dim chart = candles.Chart1
        ' Probes every third pixel row by row; "Date:" in lblVol marks the first point that lands
        ' on a candle.
        For y = 0 To chart.Height - 1 Step 3
            For x = 0 To chart.Width - 1 Step 3
                Raise(chart, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, x, y, 0))
                If candles.lblVol.Text = "Date:" Then Return
            Next
        Next
        Throw New Xunit.Sdk.XunitException("no candle under the mouse")
    End Sub

    ''' <summary>
    ''' Xlib calls that read the stacking order of the X display's windows.
    ''' </summary>
    Private Declare Function XOpenDisplay Lib "libX11" (name As IntPtr) As IntPtr
    Private Declare Function XDefaultRootWindow Lib "libX11" (display As IntPtr) As IntPtr
    Private Declare Function XQueryTree Lib "libX11" (display As IntPtr, w As IntPtr, ByRef root As IntPtr, ByRef parent As IntPtr, ByRef children As IntPtr, ByRef count As Integer) As Integer
    Private Declare Function XFree Lib "libX11" (data As IntPtr) As Integer
    ''' <summary>
    ''' Opened on the first StackIndex call and reused by later ones.
    ''' </summary>
    Private display As IntPtr

    ''' <summary>The place of a window among the screen's top-level windows, the bottom one first.</summary>
    Function StackIndex(f As Form) As Integer
        If display = IntPtr.Zero Then display = XOpenDisplay(IntPtr.Zero)
        Dim root = XDefaultRootWindow(display), parent, children As IntPtr, count As Integer
        Dim w = f.Handle
        ' Climbs parent by parent from the form's handle until the parent is the root, reaching
        ' the top-level window that holds the form.
        Do
            XQueryTree(display, w, root, parent, children, count)
            ' Each XQueryTree allocates a list of children, freed on each pass.
            XFree(children)
            If parent = root Then Exit Do
            w = parent
        Loop
        ' Xlib lists the root's children from bottom to top, so the top-level window's index is
        ' its place in the stack.
        XQueryTree(display, root, root, parent, children, count)
        Dim stack(count - 1) As IntPtr
        Runtime.InteropServices.Marshal.Copy(children, stack, 0, count)
        XFree(children)
        Return Array.IndexOf(stack, w)
    End Function
End Module
