Imports System.IO
Imports System.Text.RegularExpressions
Imports CefSharp.WinForms

''' <summary>
''' One test per job of the prediction, TradingView, Live Data, market status and bell parts,
''' driven from its entry as a user drives it.
''' </summary>
Public Class LiveTests
    ''' <summary>
    ''' Days, hours, minutes and seconds, anchored at both ends so any extra text fails; for example
    ''' "2 D - 3 H : 4 M : 5 S" matches.
    ''' </summary>
    Private Const Countdown As String = "^\d+ D - \d+ H : \d+ M : \d+ S$"

    <Fact>
    Public Sub Predict_ShowsTrainerResultsAndTradesAtPredictedLow()
        Run(Sub()
                Dim main = StartApp()
                Settings.simsrun = 1
                SelectStock(main, 2)
                main.btnPredict.PerformClick()
                Dim ml = Form1.frmml
                Assert.Equal("Price Prediction: AAPL", ml.lblTitle.Text)
                Dim quote = main.lblStockPrice.Text
                Click(ml.btnA)
                ' The ask is the number between "Ask: " and " x" in the quote label. It is
                ' compared as a Double, so "150.5" and "150.50" count as equal; the cost check
                ' below compares text instead.
                Assert.Equal(CDbl(Regex.Match(quote, "Ask: ([\d.]+) x").Groups(1).Value), CDbl(ml.txtOpen.Text))
                Click(ml.btnB)
                Assert.Equal(CDbl(Regex.Match(quote, "Bid: ([\d.]+) x").Groups(1).Value), CDbl(ml.txtOpen.Text))
                Click(ml.btnCost)
                Assert.Equal(Regex.Match(quote, "Price: \$([\d.]+)").Groups(1).Value, ml.txtOpen.Text)

                ' Raising the copied price by 1.5 and rounding to two places (150.25 becomes
                ' "151.75") gives a value unlike any quote, so the CSV check further down shows
                ' that the typed value was the one used.
                Dim open = Math.Round(CDbl(ml.txtOpen.Text) + 1.5, 2).ToString()
                ml.txtOpen.Text = open
                ' Set up before the click because the prompt checked on the next line is raised
                ' during it.
                Reply("Yes")
                Click(ml.btnPredictMain)
                Assert.Equal("Use current entered Open Price?", Seen.Last())
                ' Training and prediction can be slow, hence the long limit of 180 here against
                ' the default used elsewhere.
                WaitFor(Function() ml.txtPredictionHigh.Text <> "", 180)
                Assert.Matches("^Confidence Level: (Very Confident|Confident|Somewhat Confident|Not Very Confident)$", ml.lblConfidence.Text)
                Assert.True(CDbl(ml.txtRMS.Text) > 0)
                Assert.InRange(CDbl(ml.txtRSquared.Text), -100, 1)
                Dim low = CDbl(ml.txtPredictionLow.Text), high = CDbl(ml.txtPredictionHigh.Text)
                ' Both bounds are tied to the open. With an open of 151.75, low must be at least
                ' 121.40 and high at most 182.10, and low must not exceed high.
                Assert.InRange(low, CDbl(open) * 0.8, high)
                Assert.InRange(high, low, CDbl(open) * 1.2)
                Dim rows = File.ReadAllLines(Path.Combine(AppPath, "mlnet", "netcoreapp3.1", "MLDat.csv"))
                ' A text comparison: the second field of the last CSV row must be written exactly
                ' as the rounded open string.
                Assert.Equal(open, rows.Last().Split(","c)(1))
                Assert.True(File.Exists(Path.Combine(AppPath, "mlnet", "netcoreapp3.1", "MLModel.zip")))

                ' Handles the trade ticket that the low-price trade opens. It checks the ticket's
                ' caption, sets quantity 5 and confirms.
                Reply(Sub(f)
                          Dim ticket = CType(f, frmTrade)
                          Assert.Equal("Machine Learning", ticket.Text)
                          ticket.txtQTY.Value = 5
                          Click(ticket.btnOK)
                      End Sub)
                Reply("Yes")
                Click(ml.btnTradeLow)
                ' Row 2 of the portfolio sheet, with column 1 the symbol, 5 the quantity, 6 the
                ' cost and 13 the note. The cost must be the predicted low as displayed.
                Assert.Equal({"AAPL", "5", ml.txtPredictionLow.Text, "Machine Learning"}, {Book(main)(2, 1).Text, Book(main)(2, 5).Text, Book(main)(2, 6).Text, Book(main)(2, 13).Text})
                ' Trading from the prediction window also closes it and clears the shared
                ' reference.
                Assert.Null(Form1.frmml)
                Assert.DoesNotContain(Seen, Function(s) s.StartsWith("UNEXPECTED"))
            End Sub)
    End Sub

    <Fact>
    Public Sub TradingViewIndicators_LoadsSixPanesForExchangeAndSymbol()
        Run(Sub()
                Dim main = StartApp()
                ' Before a row is chosen there is no stock to show, and the watchlist stays unlocked.
                main.btnTradingViewIn.PerformClick()
                Assert.Null(Form1.frmTDView)
                Assert.True(Unlocked(main.WorkbookView1))
                ' Row 4 of the watchlist is IBM, row 2 AAPL and row 3 MSFT, as the later symbol
                ' checks show.
                SelectStock(main, 4)
                main.btnTradingViewIn.PerformClick()
                Dim tv = Form1.frmTDView
                Assert.True(tv.Visible)
                ' The window keeps the size it was designed at.
                Assert.Equal(New Drawing.Size(1053, 574), tv.ClientSize)
                ' Five of the six panes embed the symbol in quotes. The absence of AAPL shows that
                ' no earlier selection leaked into the pages.
                For Each pane In {tv.pnlCandles, tv.pnlAnalysis, tv.pnlcompanyprofile, tv.pnlfundamentalinfo, tv.pnlsymbolinfo}
                    ' The address is unescaped first, because the symbol appears percent-encoded
                    ' in the browser address.
                    Dim page = Uri.UnescapeDataString(CType(pane.Controls(0), ChromiumWebBrowser).Address)
                    Assert.Contains("""NYSE:IBM""", page)
                    Assert.DoesNotContain("NASDAQ:AAPL", page)
                Next
                ' The sixth pane loads a fixed local page that does not depend on the symbol.
                Assert.EndsWith("majortrends.html", CType(tv.pnlsp500_3m.Controls(0), ChromiumWebBrowser).Address)
                Assert.Contains(main.lvWindows.Items.Cast(Of ListViewItem)(), Function(i) i.ImageIndex = 4)
            End Sub)
    End Sub

    <Fact>
    Public Sub MarketMovers_EachButtonOpensItsPage()
        Run(Sub()
                Dim main = StartApp()
                ' Each button is paired with the slug that ends its market-movers address.
                Dim pages = {(main.btnOverSold, "oversold"), (main.btnOverbought, "overbought"), (main.btnMostVolatile, "most-volatile"),
                             (main.btnMostActive, "active"), (main.btnTopLosers, "losers"), (main.btnTopGainers, "gainers")}
                For Each p In pages
                    p.Item1.PerformClick()
                    ' Last() picks the window just opened. Each click opens a new window rather
                    ' than reusing one, which the count of six after the loop confirms.
                    Dim window = Application.OpenForms.OfType(Of frmTradingView)().Last()
                    Assert.True(window.Visible)
                    Assert.Equal("https://www.tradingview.com/markets/stocks-usa/market-movers-" & p.Item2 & "/", CType(window.pnlBrowser.Controls(0), ChromiumWebBrowser).Address)
                Next
                Assert.Equal(6, Application.OpenForms.OfType(Of frmTradingView)().Count())
            End Sub)
    End Sub

    <Fact>
    Public Sub LiveData_ShowsPanelsPausesRenewsAndCloses()
        Run(Sub()
                Dim main = StartApp()
                ' Starting the news window thirty days back gives enough closing days to fill
                ' eleven headlines.
                Settings.newsdate = Date.Today.AddDays(-30)
                SelectStock(main, 2)
                main.btnFundamental.PerformClick()
                Dim panels = main.SplitContainer1.Panel2.Controls.Cast(Of Control)().ToList()
                Assert.False(main.SplitContainer1.Panel2Collapsed)
                ' The panel order matters: indexes 1 to 5 are used below for company news, general
                ' news, recommendation, sentiment and target.
                Assert.Equal({"Bell Countdown", "Live News - AAPL", "Current Market News", "Recommendation", "Sentiment", "Target"}, panels.Select(Function(p) p.Text))
                Dim coNews = panels(1).Controls.OfType(Of ctrlNews)().Single()
                Dim titles = NewsTitles(coNews.pnlNews)
                Assert.Equal(11, titles.Count)
                Assert.All(titles, Sub(t) Assert.Matches("^AAPL closes (up|down|unchanged).* \(\d+/\d+/\d{4}\)$", t))
                Assert.All(coNews.pnlNews.Controls.OfType(Of LinkLabel)(), Sub(l) Assert.StartsWith("http", l.Text))
                Assert.Equal(10, NewsTitles(panels(2).Controls.OfType(Of ctrlGenNews)().Single().pnlNews).Count)
                ' The recommendation period always falls on the first day of a month.
                Assert.Matches("^\d{4}-\d\d-01 Strong Buy: \d+ Buy: \d+ Hold: \d+ Sell: \d+ Strong Sell: \d+$", PanelText(panels(3)))
                Assert.Matches("Symbol News Score: [\d.]+% Bullish Percent: [\d.]+% Bearish Percent: --$", PanelText(panels(4)))
                Assert.Matches("^Updated: .+ High: [\d.]+ Low: [\d.]+ Mean: [\d.]+ Median: [\d.]+ $", PanelText(panels(5)))
                Dim bell = Application.OpenForms.OfType(Of frmBellVounter)().Single()
                Assert.Contains(bell.lblMarketStatus.Text, {"PRE", "OPEN", "POST", "CLOSED"})

                ' Pausing changes the button caption and stops the news timer.
                main.SwitchPauseNews.Switched = True
                Assert.Equal("Paused (Click to renew)", coNews.btnRenew.Text)
                Assert.False(coNews.tmrNews.Enabled)
                ' Each renewal disposes the items it replaces, in both news panels.
                Dim genNews = panels(2).Controls.OfType(Of ctrlGenNews)().Single()
                ' Captured before the toggles, so the check below sees the controls that the
                ' renewal replaces.
                Dim replaced = coNews.pnlNews.Controls.Cast(Of Control)().Concat(genNews.pnlNews.Controls.Cast(Of Control)()).ToList()
                ' Turning the switch off and on again triggers a renewal that disposes every
                ' captured item.
                main.SwitchPauseNews.Switched = False
                main.SwitchPauseNews.Switched = True
                Assert.All(replaced, Sub(c) Assert.True(c.IsDisposed))
                ' Clicking the button resumes, and the caption flips to the renewed text.
                Click(coNews.btnRenew)
                Assert.Equal("Renewed (Click to Pause)", coNews.btnRenew.Text)
                Dim from = Date.Today.AddDays(-5)
                ' The picker writes its value straight into the shared setting.
                coNews.DateTimePicker1.Value = from
                Assert.Equal(from, Settings.newsdate)
                titles = NewsTitles(coNews.pnlNews)
                Assert.InRange(titles.Count, 1, 5)
                ' Each headline ends with its date in parentheses. The date must lie between the
                ' day before the picker value and yesterday.
                Assert.All(titles, Sub(t) Assert.InRange(Date.Parse(Regex.Match(t, "\(([^)]+)\)$").Groups(1).Value), from.AddDays(-1), Date.Today.AddDays(-1)))
                ' Pauses again before the panels are switched off.
                Click(coNews.btnRenew)

                ' A second press of the same button hides the panel area and clears the shared
                ' news flag.
                main.btnFundamental.PerformClick()
                Assert.True(main.SplitContainer1.Panel2Collapsed)
                Assert.False(boolNews)

                ' Turned on again, the panels are built anew for the stock selected meanwhile.
                SelectStock(main, 3)
                main.btnFundamental.PerformClick()
                panels = main.SplitContainer1.Panel2.Controls.Cast(Of Control)().ToList()
                Assert.Equal("Live News - MSFT", panels(1).Text)
                coNews = panels(1).Controls.OfType(Of ctrlNews)().Single()
                Assert.All(NewsTitles(coNews.pnlNews), Sub(t) Assert.StartsWith("MSFT closes", t))
                Click(coNews.btnRenew)
                ' Another stock rebuilds the panels and disposes the ones it replaces; a stock no
                ' analyst covers leaves the recommendation blank.
                Dim target = panels(5).Controls.OfType(Of ctrlTarget)().Single()
                ' The stubbed answer makes the recommendation service return an empty list. The
                ' Finally clears it even when the selection throws, so the stub cannot reach later
                ' calls.
                AnswerWith("finnhub.io//api/v1/stock/recommendation", "[]")
                Try
                    SelectStock(main, 4)
                Finally
                    ForgetAnswers()
                End Try
                ' The target control built for MSFT must be disposed once IBM replaces the panels.
                Assert.True(target.IsDisposed)
                panels = main.SplitContainer1.Panel2.Controls.Cast(Of Control)().ToList()
                Assert.Equal("Live News - IBM", panels(1).Text)
                Assert.Equal("", PanelText(panels(3)).Trim())
                ' Only the prefix is checked, since the rest of the target text varies with the
                ' data.
                Assert.Matches("^Updated: .+ High: [\d.]+ ", PanelText(panels(5)))
                Click(panels(1).Controls.OfType(Of ctrlNews)().Single().btnRenew)
                ' Switches the panels off so the test ends with the area collapsed.
                main.btnFundamental.PerformClick()
            End Sub)
    End Sub

    <Fact>
    Public Sub MarketStatus_ButtonShowsTheState()
        Run(Sub()
                Dim main = StartApp()
                ' Clearing the caption first lets the wait tell a fresh status apart from the one
                ' shown at start-up.
                main.btnMStatusv2.Text = ""
                main.btnMStatusv2.PerformClick()
                WaitFor(Function() main.btnMStatusv2.Text <> "")
                Assert.Contains(main.btnMStatusv2.Text, {"Regular", "Closed", "Pre", "Post"})
                ' The caption must equal the shared market-state variable that the click sets.
                Assert.Equal(ysMarketState, main.btnMStatusv2.Text)
                Assert.True(main.tmrStatus.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub BellCountdown_ShowsTimesAndCountdownEveryFiveSeconds()
        Run(Sub()
                Dim main = StartApp()
                WaitFor(Function() Regex.IsMatch(main.lblCountDown.Text, Countdown))
                ' Clearing the label and allowing 12 means more than two five-second ticks may
                ' pass before the label is filled again.
                main.lblCurrLocalTime.Text = ""
                WaitFor(Function() main.lblCurrLocalTime.Text <> "", 12)
                ' Both clocks must be no more than ten seconds old.
                Assert.InRange(Date.Parse(main.lblCurrLocalTime.Text), Date.Now.AddSeconds(-10), Date.Now)
                Assert.InRange(Date.Parse(main.lblCurrESTTime.Text), EasternNow().AddSeconds(-10), EasternNow())
                Assert.Contains(main.lblCountDownTitle.Text, {"Pre-Market ETA:", "Market ETA:", "Post-Market ETA:"})
                Assert.Matches(Countdown, main.lblCountDown.Text)
            End Sub)
    End Sub

    ' The headlines of a news panel: its labels that are not links.
    Private Shared Function NewsTitles(panel As Control) As List(Of String)
        ' Link labels hold addresses, so only plain labels are kept here.
        Dim labels = panel.Controls.OfType(Of Label)().Where(Function(l) Not TypeOf l Is LinkLabel).ToList()
        ' Plain labels come in pairs, and only the first of each pair is a headline. Labels at
        ' positions 0, 2, 4 are kept and those at 1, 3, 5 are dropped.
        Return labels.Where(Function(l, i) i Mod 2 = 0).Select(Function(l) l.Text).ToList()
    End Function

    Private Shared Function PanelText(panel As Control) As String
        ' The search is recursive, and Single throws unless exactly one "pnlNews" exists. Joining
        ' with spaces means an empty label still adds a space, which the target pattern's trailing
        ' space accounts for.
        Return String.Join(" ", panel.Controls.Find("pnlNews", True).Single().Controls.OfType(Of Label)().Select(Function(l) l.Text))
    End Function
End Class

''' <summary>Time in New York and a selection that waits for its data, used by the live tests.</summary>
Friend Module LiveHelp
    ''' <summary>
    ''' Resolved once, when the module is first used. An unknown zone id makes that first use throw.
    ''' </summary>
    Private ReadOnly NewYork As TimeZoneInfo = TimeZoneInfo.FindSystemTimeZoneById("America/New_York")

    Function EasternNow() As Date
        ' Converts the local clock to New York time, to bound the Eastern time label.
        Return TimeZoneInfo.ConvertTime(Date.Now, NewYork)
    End Function

End Module
