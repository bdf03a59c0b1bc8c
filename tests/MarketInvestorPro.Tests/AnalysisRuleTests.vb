Imports System.IO

''' <summary>
''' The rules the analysis jobs rest on: the stock finder's filters, on its first scan (which fetches
''' every listed stock and caches its indicators) and on a later scan (which filters the cache), and
''' the guard messages of the finder, the indicator charts and the trade history.
''' </summary>
Public Class AnalysisRuleTests
    <Fact>
    Public Sub Finder_FirstScan_KeepsStrictPriceBoundsAndSkipsOwnedStocks()
        Run(Sub()
                Dim main = StartApp()
                Dim byPrice = lstStocks.OrderBy(Function(s) s.xLastSale).ToList()
                Dim cheapest = byPrice.First().xSymbol, dearest = byPrice.Last().xSymbol
                SelectStock(main, Enumerable.Range(2, 4).First(Function(r) Watch(main)(r, 0).Text <> cheapest AndAlso Watch(main)(r, 0).Text <> dearest))
                Dim owned = currSym
                ShowPortfolio(main)
                Trade(main, True, 100, 10, "Yes")
                Settle(main)
                main.tabMain.SelectedTab = main.MetroSetSetTabPage1
                Dim finder = OpenFinder(main)
                ' The bounds are the lowest and the highest listed price: both ends are left out.
                Find(finder, CStr(byPrice.First().xLastSale), CStr(byPrice.Last().xLastSale), "0", ignoreStoch:=True, ignoreAverages:=True)
                Assert.Equal(lstStocks.Select(Function(s) s.xSymbol).Where(Function(s) s <> cheapest AndAlso s <> dearest AndAlso s <> owned), Found(finder))
                ' The owned stock is not counted as scanned.
                Assert.StartsWith("Scanned: " & (lstStocks.Count - 1) & " From: " & lstStocks.Count & " - Found: ", finder.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub Finder_FirstScan_AppliesVolumeStochasticAveragesAndAtrTogether()
        Run(Sub()
                Dim main = StartApp()
                Dim finder = OpenFinder(main)
                Find(finder, "0", "100000", "0", ignoreStoch:=True, ignoreAverages:=True)
                Dim cache = lstSearchStocks.ToList()
                ' Criteria around a stock whose averages are stacked, so that at least it passes.
                Dim bull = cache.Any(Function(s) Stacked(s, True))
                Dim target = cache.First(Function(s) Stacked(s, bull))
                Dim vol = target.xVolume - 1, atr = target.xATR - 0.01
                Dim above = Math.Round(target.xStochLast, 2) - 10, below = Math.Round(target.xStochLast, 2) + 10
                ' A new finder window starts with an empty cache, so its scan fetches again.
                finder.Close()
                finder = OpenFinder(main)
                Find(finder, "0", "100000", CStr(vol), above:=CStr(above), below:=CStr(below), lookback:="1", bull:=bull, atr:=atr.ToString("R"))
                Dim expected = cache.Where(Function(s) s.xVolume > vol AndAlso Math.Round(s.xStochLast, 2) > above AndAlso Math.Round(s.xStochLast, 2) < below AndAlso Stacked(s, bull) AndAlso s.xATR > atr)
                Assert.Contains(target.xsym, Found(finder))
                Assert.Equal(expected.Select(Function(s) s.xsym), Found(finder))
            End Sub)
    End Sub

    <Fact>
    Public Sub Finder_Rescan_FiltersTheCacheByEachCriterion()
        Run(Sub()
                Dim main = StartApp()
                Dim finder = OpenFinder(main)
                Find(finder, "0", "100000", "0", ignoreStoch:=True, ignoreAverages:=True)
                Dim cache = lstSearchStocks.ToList()
                Assert.Equal(lstStocks.Count, cache.Count)
                Dim check = Sub(rule As Func(Of SearchStock, Boolean)) Assert.Equal(cache.Where(rule).Select(Function(s) s.xsym), Found(finder))
                ' Volume: strictly greater, so the stock at the threshold is left out.
                Dim vol = cache.Select(Function(s) s.xVolume).OrderBy(Function(v) v).ElementAt(cache.Count \ 2)
                Find(finder, "0", "100000", CStr(vol), ignoreStoch:=True, ignoreAverages:=True)
                check(Function(s) s.xVolume > vol)
                ' Stochastic band between two quartiles.
                Dim stochs = cache.Select(Function(s) s.xStochLast).OrderBy(Function(v) v).ToList()
                Dim q = stochs.Count \ 4
                Dim above = (stochs(q - 1) + stochs(q)) / 2, below = (stochs(3 * q - 1) + stochs(3 * q)) / 2
                ' Over three days the cache gives what a first scan gives, stocks in the band on an
                ' earlier day only among them.
                Find(finder, "0", "100000", "0", above:=above.ToString("R"), below:=below.ToString("R"), lookback:="3", ignoreAverages:=True)
                Dim rescanned = Found(finder)
                Assert.Contains(cache, Function(s) rescanned.Contains(s.xsym) AndAlso Not (Math.Round(s.xStochLast, 2) > above AndAlso Math.Round(s.xStochLast, 2) < below))
                finder.Close()
                finder = OpenFinder(main)
                Find(finder, "0", "100000", "0", above:=above.ToString("R"), below:=below.ToString("R"), lookback:="3", ignoreAverages:=True)
                Assert.Equal(Found(finder), rescanned)
                ' Stacked averages alone, bullish then bearish.
                Find(finder, "0", "100000", "0", ignoreStoch:=True, bull:=True)
                check(Function(s) Stacked(s, True))
                Find(finder, "0", "100000", "0", ignoreStoch:=True, bull:=False)
                check(Function(s) Stacked(s, False))
                ' With the band in force the averages only narrow its result.
                Find(finder, "0", "100000", "0", above:=above.ToString("R"), below:=below.ToString("R"), bull:=True)
                check(Function(s) s.xStochLast > above AndAlso s.xStochLast < below AndAlso Stacked(s, True))
                ' ATR: strictly greater than the minimum.
                Dim atr = cache.Select(Function(s) s.xATR).OrderBy(Function(v) v).ElementAt(cache.Count \ 2)
                Find(finder, "0", "100000", "0", ignoreStoch:=True, ignoreAverages:=True, atr:=atr.ToString("R"))
                check(Function(s) s.xATR > atr)
                ' Abort during a scan of the cache (held at its first step, which waits for this
                ' thread): the next Find scans every stock again.
                Reply("OK")
                Click(finder.btnFind)
                Threading.Thread.Sleep(500)
                Click(finder.btnAbort)
                WaitFor(Function() finder.btnFind.Enabled)
                Find(finder, "0", "100000", "0", ignoreStoch:=True, ignoreAverages:=True, atr:="0")
                Assert.Equal(lstStocks.Select(Function(s) s.xSymbol), Found(finder))
            End Sub)
    End Sub

    <Fact>
    Public Sub Finder_Guards_NoSavedListAndTooLittleHistory()
        Run(Sub()
                Dim main = StartApp()
                Dim finder = OpenFinder(main)
                Reply("OK")
                Click(finder.btnRecall)
                Assert.Equal("No saved lists found", Seen.Last())
                Assert.Equal(0, finder.dgStocks.Rows.Count)
                Find(finder, "0", "100000", "0", ignoreStoch:=True, ignoreAverages:=True)
                ' Less than a day of history for the viewed stock: the notice, then the finder again.
                Settings.YearsBack = 0
                Reply("OK")
                Click(finder.btnView)
                WaitFor(Function() finder.Visible, 10)
                Assert.Equal("Not enough historical data to create technical charts at this stage.", Seen.Last())
                Assert.DoesNotContain(Seen, Function(s) s.StartsWith("UNEXPECTED"))
            End Sub)
    End Sub

    <Fact>
    Public Sub CurrentIndicators_TooLittleHistory_ShowsNoticeInsteadOfCharts()
        Run(Sub()
                Dim main = StartApp()
                Settings.YearsBack = 0
                SelectStock(main, 3)
                Reply("OK")
                main.btnCurrentIndicators.PerformClick()
                Assert.Equal("Not enough historical data to create technical charts at this stage.", Seen.Last())
                Assert.Null(Form1.frmTechIndicators)
            End Sub)
    End Sub

    <Fact>
    Public Sub TradeHistory_Guards_NoTradesThenNoRecordedIndicators()
        Run(Sub()
                Dim main = StartApp()
                Dim today = Date.Today.ToString("yyyy-MM-dd")
                Dim folder = Path.Combine(AppPath, "images", "charts", "MSFT", today)
                If Directory.Exists(folder) Then Directory.Delete(folder, True)
                SelectStock(main, 3)
                Reply("OK")
                main.btnHistoricalIndicators.PerformClick()
                Assert.Equal("No previous trades found", Seen.Last())
                Assert.Null(Form1.frmHistorical)
                ' A trade recorded while no indicator window is open has no snapshot.
                ShowPortfolio(main)
                Trade(main, True, 100, 10, "Yes")
                Settle(main)
                Reply("OK")
                main.btnHistoricalIndicators.PerformClick()
                Assert.Equal("Could not locate historical technical indicators for this Trade", Seen.Last())
                Dim hist = Form1.frmHistorical
                Assert.Equal({today & " -> Open Trade"}, hist.txtPeriod.Items.Cast(Of String)())
                Assert.Equal("QTY: 10 - Cost: 100", hist.lblData.Text)
                Assert.Equal("Recorded Indicators for: MSFT on " & today, hist.Text)
            End Sub)
    End Sub

    ''' <summary>EMA 18, EMA 50, EMA 100 and SMA 150 strictly in order, rising (bull) or falling.</summary>
    Private Shared Function Stacked(s As SearchStock, bull As Boolean) As Boolean
        If bull Then Return s.xEMA18 > s.xEMA50 AndAlso s.xEMA50 > s.xEMA100 AndAlso s.xEMA100 > s.xSMA150
        Return s.xEMA18 < s.xEMA50 AndAlso s.xEMA50 < s.xEMA100 AndAlso s.xEMA100 < s.xSMA150
    End Function
End Class
