Imports System.IO

''' <summary>The portfolio jobs (refresh, alarm, totals and colours, settings, export), one test each.</summary>
Public Class PortfolioTests
    <Fact>
    Public Sub RefreshPrices_QuotesOpenTradesAndClosesAtTarget()
        Run(Sub()
                Dim main = Begin()
                SelectStock(main, 2)
                ShowPortfolio(main)
                Dim open = Quote(main, "Pre")
                Trade(main, True, Math.Round(open - 6, 2), 100, "Yes")
                PickTrade(main, 2)
                main.btnPL.PerformClick()
                Dim tp = Math.Round(open - 1, 2)
                RefreshPrices(main, "Yes", "Yes")
                Dim today = Date.Today.ToString("yyyy-MM-dd")
                Assert.Equal("Close out position(s) on AAPL From " & today & " at TP: $" & tp & "?" & vbCrLf & "Current Price (" & open & ") >= Target Price (" & tp & ")", Seen.Last())
                Assert.Equal(open, CDbl(Book(main)(2, 7).Value))
                Assert.Equal({"--", CStr(tp)}, {Book(main)(2, 8).Text, Book(main)(2, 9).Text})
                Assert.Equal(SpreadsheetGear.Colors.DarkGray, Book(main)(2, 0).Font.Color)
                Assert.True(main.wbPortfolio.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub Alarm_RefreshesNowAndOnEachTick()
        Run(Sub()
                Dim main = Begin()
                SelectStock(main, 2)
                ShowPortfolio(main)
                Dim close = Quote(main, "Regular")
                ' A loss of 300, past LowWarn's 2.5% of 10000.
                Trade(main, True, close + 30, 10, "Yes")
                main.btnAlarm.PerformClick()
                Assert.True(main.tmrAlarm.Enabled)
                Assert.Equal(300000, main.tmrAlarm.Interval)
                WaitFor(Function() main.lblStat.Text = "Done!")
                Assert.Equal(SpreadsheetGear.Colors.Red, Book(main)(2, 0).Font.Color)
                Assert.True(main.tmrAlarm.Enabled)
                ' Five minutes on: the tick quotes the row again, now at the pre-market price.
                Dim open = Quote(main, "Pre")
                main.lblStat.Text = ""
                GetType(Timer).GetMethod("OnTick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main.tmrAlarm, {EventArgs.Empty})
                WaitFor(Function() main.lblStat.Text = "Done!")
                Assert.Equal(open, CDbl(Book(main)(2, 7).Value))
                main.btnAlarm.PerformClick()
                Assert.False(main.tmrAlarm.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub Portfolio_ShowsTotalsColoursHeldRowsAndTicker()
        Run(Sub()
                Dim main = Begin()
                ' The tape lists the two indices, then the watchlist symbols in their order.
                Dim ticker = Net.WebUtility.UrlDecode(main.pnlTicker.Controls.OfType(Of CefSharp.WinForms.ChromiumWebBrowser)().Single().Address)
                Dim tape = Text.RegularExpressions.Regex.Matches(ticker, """proName"":""[^""]*:([^""]*)""").Cast(Of Text.RegularExpressions.Match)().Select(Function(m) m.Groups(1).Value)
                Assert.Equal({"SPXUSD", "NSXUSD", "AAPL", "MSFT", "IBM", "KO", "GSAT"}, tape)
                SelectStock(main, 2)
                ShowPortfolio(main)
                Dim aapl = Quote(main, "Regular")
                Trade(main, True, aapl + 30, 10, "Yes")
                Choose(main, "MSFT")
                Trade(main, True, 50, 2, "Yes")
                Trade(main, False, 60, 2, "Yes")
                Assert.Equal(-300, Math.Round(CDbl(Book(main)(2, 8).Value), 2))
                Assert.Equal(-300, Math.Round(CDbl(Book(main)(0, 8).Value), 2))
                Assert.Equal(20, CDbl(Book(main)(0, 11).Value))
                Assert.Equal(Math.Round(10000 + 20 - (aapl + 30) * 10, 2), Math.Round(CDbl(Book(main)(0, 13).Value), 2))
                Assert.Equal(SpreadsheetGear.Colors.Red, Book(main)(2, 0).Font.Color)
                Assert.Equal(SpreadsheetGear.Colors.DarkGray, Book(main)(3, 0).Font.Color)
                Assert.Equal(SpreadsheetGear.Colors.Blue, Watch(main)(2, 0).Font.Color)
                Assert.Equal(SpreadsheetGear.Colors.Black, Watch(main)(3, 0).Font.Color)
            End Sub)
    End Sub

    <Fact>
    Public Sub AnalysisSettings_SavesParametersMarketTimesAndCash()
        Run(Sub()
                Dim main = Begin()
                Dim failure As Exception = Nothing
                Reply(Sub(f)
                          Dim dlg = CType(f, frmAnalysisSettings)
                          Try
                              dlg.txtDaysNr.Text = "90"
                              ' Boxes cleared to type new values: cash out adds to nothing, the limits follow.
                              dlg.txtCash.Text = ""
                              Click(dlg.btnCashout)
                              dlg.txtHiWarn.Text = ""
                              dlg.txtHiWarn.Text = "10"
                              dlg.txtLoWarn.Text = ""
                              dlg.txtLoWarn.Text = "3"
                              dlg.wbBell.ActiveWorkbook.Worksheets("US").Cells(21, 0).Value = "7/5/2027"
                              ' A time typed into the grid moves the active cell of the shared workbook.
                              dlg.wbBell.ActiveWorkbook.Worksheets(0).Cells(2, 1).Select()
                              dlg.wbBell.ActiveWorkbook.Worksheets(0).Cells(2, 1).Value = "9:35"
                              Click(dlg.btnOK)
                          Catch ex As Exception
                              failure = ex
                              dlg.Close()
                          End Try
                      End Sub)
                Reply(Sub(f)
                          Dim cash = CType(f, frmCash)
                          cash.txtAmount.Value = 250
                          Click(cash.btnOK)
                      End Sub)
                main.btnAnalysisSettings.PerformClick()
                Pump(500)
                Assert.Null(failure)
                Assert.Equal({90.0, 10.0, 3.0, 250.0}, {CDbl(Settings.Days), Settings.HiWarn, Settings.LowWarn, Settings.CashVal})
                Assert.Equal("250", Book(main)(0, 13).Text)
                Dim saved = SpreadsheetGear.Factory.GetWorkbook(Path.Combine(AppPath, "data", "mtime.xlsx"))
                Assert.Equal("7/5/2027", saved.Worksheets("US").Cells(21, 0).Text)
                Assert.DoesNotContain(Seen, Function(s) s.StartsWith("UNEXPECTED"))
            End Sub)
    End Sub

    <Fact>
    Public Sub Export_SavesWatchlistAndPortfolio()
        Run(Sub()
                Dim main = Begin()
                Dim folder = Path.Combine(Path.GetTempPath(), "mipro-export")
                Directory.CreateDirectory(folder)
                Dim watchFile = Path.Combine(folder, "watch.xlsx"), bookFile = Path.Combine(folder, "book.xlsx")
                File.Delete(watchFile)
                File.Delete(bookFile)
                Reply(Sub(f) SaveAs(f, watchFile))
                Reply("OK")
                main.btnReport.PerformClick()
                Assert.Equal("Watchlist saved as " & watchFile, Seen.Last())
                Assert.Equal("AAPL", SpreadsheetGear.Factory.GetWorkbook(watchFile).Worksheets(0).Cells(2, 0).Text)
                ' Later saves still go to the program's own data file.
                SelectStock(main, 2)
                main.btnMoveDown.PerformClick()
                Assert.Equal("AAPL", SpreadsheetGear.Factory.GetWorkbook(Path.Combine(AppPath, "data", "MarketInvestorPro.xlsx")).Worksheets(0).Cells(3, 0).Text)
                ShowPortfolio(main)
                ' Mono keeps one form per file dialog, and the harness answers a form once.
                main.SaveFileDialog1 = New SaveFileDialog()
                Reply(Sub(f) SaveAs(f, bookFile))
                Reply("OK")
                main.btnReport.PerformClick()
                Assert.Equal("Portfolio saved as " & bookFile, Seen.Last())
                Assert.Equal("10000", SpreadsheetGear.Factory.GetWorkbook(bookFile).Worksheets(Settings.PortfolioName).Cells(0, 13).Text)
            End Sub)
    End Sub

    ' Types the full path into the file dialog's name box and presses Save.
    Private Sub SaveAs(dialog As Form, file As String)
        dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.Text.StartsWith("My ")).Text = file
        dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick()
    End Sub

End Class

''' <summary>Steps of the portfolio tests.</summary>
Friend Module PortfolioSteps
    ''' <summary>Starts the program and waits for its first market-state check.</summary>
    Function Begin() As Form1
        ysMarketState = Nothing
        Dim main = StartApp()
        WaitFor(Function() ysMarketState IsNot Nothing)
        Return main
    End Function

    ''' <summary>
    ''' Sets the market state the quotes are read for and returns the selected stock's price in it:
    ''' the quote page gives today's open before the market opens and the close while it is open.
    ''' The status timer is stopped so the real clock does not change the state meanwhile.
    ''' </summary>
    Function Quote(main As Form1, state As String) As Double
        main.tmrStatus.Stop()
        ysMarketState = state
        Return If(state = "Pre", lstCandles.Last().xOpen, lstCandles.Last().xClose)
    End Function

    ' Picks a stock from the Select drop-down and waits for its data.
    Sub Choose(main As Form1, symbol As String)
        main.btnSelectedStock.DropDownItems.Cast(Of RibbonButton)().First(Function(b) b.Text = symbol).PerformClick()
        Settle(main)
    End Sub

    Sub PickTrade(main As Form1, row As Integer)
        main.wbPortfolio.ActiveWorkbook.Worksheets(Settings.PortfolioName).Cells(row, 1).Select()
        Application.DoEvents()
    End Sub

    ''' <summary>"Current Price": answers whether TP and SL are checked, then the close-out prompts.</summary>
    Sub RefreshPrices(main As Form1, checkTPSL As String, ParamArray answers() As String)
        Reply(checkTPSL)
        For Each answer In answers
            Reply(answer)
        Next
        main.lblStat.Text = ""
        main.btnFinder.PerformClick()
        WaitFor(Function() main.lblStat.Text = "Done!")
    End Sub
End Module
