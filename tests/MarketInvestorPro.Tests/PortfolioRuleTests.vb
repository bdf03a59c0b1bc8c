''' <summary>The rules the portfolio and trade jobs rest on: totals, trade recording, TP/SL, colours, guards.</summary>
Public Class PortfolioRuleTests
    ''' <summary>
    ''' The same "yyyy-MM-dd" form that rows take by default and that the prompts show.
    ''' </summary>
    ReadOnly today As String = Date.Today.ToString("yyyy-MM-dd")

    <Fact>
    Public Sub Totals_OpenProfitOfShortRealisedProfitDaysHeldAndCash()
        Run(Sub()
                Dim main = Begin()
                SelectStock(main, 2)
                ShowPortfolio(main)
                ' Bought 10 at 100 five days ago and sold 10 at 110 today: realised profit is 10 ×
                ' 10 = 100, and days held reads "in 5 Day(s)".
                TradeOn(main, Date.Today.AddDays(-5), True, 100, 10, "Yes")
                Trade(main, False, 110, 10, "Yes")
                ' A short typed into the sheet: 4 MSFT sold at 10 above the price.
                Dim msft = lstStocks.Find(Function(x) x.xSymbol = "MSFT").xLastSale
                ' Priced at the current sale, a short sold 10 above it has an open profit of 4 ×
                ' 10 = 40. That is also the sheet total, since it is the only open trade.
                Hold(main, 3, "MSFT", -4, msft + 10)
                Recalculate(main)
                Assert.Equal("in 5 Day(s)", Book(main)(2, 12).Text)
                Assert.Equal(100, CDbl(Book(main)(2, 11).Value))
                Assert.Equal({40.0, 40, 100}, {Math.Round(CDbl(Book(main)(3, 8).Value), 2), Math.Round(CDbl(Book(main)(0, 8).Value), 2), CDbl(Book(main)(0, 11).Value)})
                Assert.Equal("--", Book(main)(3, 11).Text)
                ' Cash and realised profit, less the capital of the open short (|F| * G).
                Assert.Equal(Math.Round(10100 - 4 * (msft + 10), 2), Math.Round(CDbl(Book(main)(0, 13).Value), 2))
                Assert.Equal(10100, Settings.TotalAssetVals)
                ' A symbol missing from the listings keeps the price it has, when valued and at the next start.
                Hold(main, 4, "ZZZZ", 10, 50)
                ' The price typed into column 7 must survive both revaluation and reopening, since
                ' no listing supplies one.
                Book(main)(4, 7).Value = 55
                Recalculate(main)
                Assert.Equal({55.0, 50}, {CDbl(Book(main)(4, 7).Value), CDbl(Book(main)(4, 8).Value)})
                main = Reopen(main)
                Assert.Equal({55.0, 50}, {CDbl(Book(main)(4, 7).Value), CDbl(Book(main)(4, 8).Value)})
            End Sub)
    End Sub

    <Fact>
    Public Sub WarningColours_FollowTheLimitsOfTheSettings()
        Run(Sub()
                Dim main = Begin()
                ShowPortfolio(main)
                ' With 10000 cash the limits are a gain of 500 (HiWarn 5%) and a loss of 250 (LowWarn 2.5%).
                Hold(main, 2, "AAPL", 10, Price("AAPL") - 60)
                Hold(main, 3, "MSFT", 10, Price("MSFT") - 40)
                Hold(main, 4, "IBM", 10, Price("IBM") + 20)
                Recalculate(main)
                Assert.Equal({SpreadsheetGear.Colors.Red, SpreadsheetGear.Colors.Black, SpreadsheetGear.Colors.Black}, Colours(main))
                ' A gain of 600 is inside 7.5%; a loss of 200 is past 1%.
                Recalculate(main, Sub(dlg)
                                      dlg.txtHiWarn.Text = "7.5"
                                      dlg.txtLoWarn.Text = "1"
                                  End Sub)
                Assert.Equal({SpreadsheetGear.Colors.Black, SpreadsheetGear.Colors.Black, SpreadsheetGear.Colors.Red}, Colours(main))
            End Sub)
    End Sub

    <Fact>
    Public Sub BuyTrade_AddsToOpenPositionOrRecordsNewRowOnlyWhenAccepted()
        Run(Sub()
                Dim main = Begin()
                SelectStock(main, 2)
                ShowPortfolio(main)
                Trade(main, True, 100, 10, "Yes")
                Dim later = Date.Today.AddDays(1)
                ' Dated tomorrow, so the row's date visibly changes to the later buy.
                TradeOn(main, later, True, 120, 30, "Yes")
                Assert.Equal("Add to position(s) on AAPL From " & today & "?", Seen.Last())
                ' The cost is the average of both buys, weighted by their quantities; the row takes the new date.
                Assert.Equal({later.ToString("yyyy-MM-dd"), "40", "115"}, {Book(main)(2, 0).Text, Book(main)(2, 5).Text, Book(main)(2, 6).Text})
                ' "No" declines adding to row 2, and "Yes" accepts a new row, which lands in row
                ' 3.
                Trade(main, True, 90, 5, "No", "Yes")
                Assert.Equal("Add New Trade Recording?", Seen.Last())
                Assert.Equal({"AAPL", "5", "90"}, {Book(main)(3, 1).Text, Book(main)(3, 5).Text, Book(main)(3, 6).Text})
                ' Declining every prompt must leave no new row and both quantities unchanged.
                Trade(main, True, 1, 1, "No", "No", "No")
                Assert.Equal("", Book(main)(4, 1).Text)
                Assert.Equal({"40", "5"}, {Book(main)(2, 5).Text, Book(main)(3, 5).Text})
                ' A symbol missing from the listings is bought onto its own row.
                Hold(main, 4, "ZZZZ", 10, 50)
                ' Picks row 4 so that the buy goes to the unlisted symbol rather than the selected
                ' stock.
                PickTrade(main, 4)
                Trade(main, True, 80, 5, "Yes")
                Assert.Equal("Add to position(s) on ZZZZ From " & today & "?", Seen.Last())
                ' (10 × 50 + 5 × 80) / 15 = 900 / 15 = 60, added in place, so row 5 stays empty.
                Assert.Equal({"15", "60", ""}, {Book(main)(4, 5).Text, Book(main)(4, 6).Text, Book(main)(5, 5).Text})
                Assert.DoesNotContain(Seen, Function(s) s.StartsWith("UNEXPECTED"))
            End Sub)
    End Sub

    <Fact>
    Public Sub SellTrade_CombinesWithShortOrRecordsNewRowOnlyWhenAccepted()
        Run(Sub()
                Dim main = Begin()
                SelectStock(main, 2)
                ShowPortfolio(main)
                Hold(main, 2, "AAPL", -5, 100)
                Trade(main, False, 110, 3, "Yes")
                Assert.Equal("Combine with position(s) on AAPL From " & today & "?", Seen.Last())
                ' The cost is the average of both sells, weighted by their quantities.
                Assert.Equal({"-8", "103.75", "Manual Trade"}, {Book(main)(2, 5).Text, Book(main)(2, 6).Text, Book(main)(2, 13).Text})
                ' A buy closes the open short at its price.
                Trade(main, True, 90, 8, "Yes")
                Assert.Equal("Close out position(s) on AAPL From " & today & "?", Seen.Last())
                ' Closing 8 shares bought at 90 against a cost of 103.75 realises 8 × 13.75 = 110.
                ' Column 8 shows "--", column 9 the exit price 90.
                Assert.Equal({"--", "90", "110"}, {Book(main)(2, 8).Text, Book(main)(2, 9).Text, Book(main)(2, 11).Text})
                Trade(main, False, 120, 2, "Yes")
                Assert.Equal("Add New Recording?", Seen.Last())
                ' A new sell is a short: its quantity is negative, so the next sell offers to combine.
                Assert.Equal({"AAPL", "-2", "120"}, {Book(main)(3, 1).Text, Book(main)(3, 5).Text, Book(main)(3, 6).Text})
                Trade(main, False, 1, 1, "No", "No")
                ' Combining is declined, then the new row, so the combine prompt is second from
                ' last and row 3 stays open with no exit price.
                Assert.Equal("Combine with position(s) on AAPL From " & today & "?", Seen(Seen.Count - 2))
                Assert.Equal({"", "-2", ""}, {Book(main)(4, 1).Text, Book(main)(3, 5).Text, Book(main)(3, 9).Text})
                Assert.DoesNotContain(Seen, Function(s) s.StartsWith("UNEXPECTED"))
            End Sub)
    End Sub

    <Fact>
    Public Sub RefreshPrices_ClosesAtStopOrDayRangeAndLeavesTradesOpenedToday()
        Run(Sub()
                Dim main = Begin()
                SelectStock(main, 2)
                ShowPortfolio(main)
                ' The price is read in a state whose quote lies inside the day's range.
                Dim bar = lstCandles.Last()
                ' A quote strictly inside the last bar's range uses the regular state. Otherwise
                ' the pre-market state is used.
                Dim state = If(bar.xClose > bar.xLow AndAlso bar.xClose < bar.xHigh, "Regular", "Pre")
                Dim price = Quote(main, state)
                Dim earlier = Date.Today.AddDays(-5).ToString("yyyy-MM-dd")
                ' Row 2 is older than today; its high equals the target and its stop sits 10 below
                ' the low. Row 3 is opened today with both levels on the day's range. Row 4 is
                ' opened today with its stop at the current price. Row 5 is older, with its stop
                ' on the low.
                Hold(main, 2, "AAPL", 1, price, earlier, "Re-entry plan - TP: " & bar.xHigh & " | SL: " & (bar.xLow - 10))
                Hold(main, 3, "AAPL", 1, price, today, "Plan - TP: " & bar.xHigh & " | SL: " & bar.xLow)
                Hold(main, 4, "AAPL", 1, price, today, "Plan - TP: " & (bar.xHigh + 100) & " | SL: " & price)
                Hold(main, 5, "AAPL", 1, price, earlier, "Plan - TP: " & (bar.xHigh + 100) & " | SL: " & bar.xLow)
                ' A symbol the quote service does not know: its download fails, which is told, and
                ' the refresh ends with the sheet unlocked.
                Hold(main, 6, "ZZZZ", 1, 50)
                ' "No" skips the TP and SL check, and "OK" acknowledges the failed download.
                RefreshPrices(main, "No", "OK")
                Assert.Equal({"Check TP & SL levels and close out if met during this process?", "Could not retrieve the price of ZZZZ: The remote server returned an error: (404) Not Found."}, Seen.Skip(Seen.Count - 2))
                Assert.True(Unlocked(main.wbPortfolio))
                ' "Yes" runs the check. The three close prompts for rows 2, 4 and 5 get "No",
                ' "Yes" and "No", and "OK" acknowledges the unlisted symbol again.
                RefreshPrices(main, "Yes", "No", "Yes", "No", "OK")
                Assert.Equal({
                    "Close out position(s) on AAPL From " & earlier & " at TP: $" & bar.xHigh & "?" & vbCrLf & "Stock High (" & bar.xHigh & ") >= Target Price: $" & bar.xHigh,
                    "Close out position(s) on AAPL From " & today & " at SL: $" & price & "?" & vbCrLf & "Current Price (" & price & ") <= Stop Loss (" & price & ")",
                    "Close out position(s) on AAPL From " & earlier & " at SL: $" & bar.xLow & "?" & vbCrLf & "Stock Low (" & bar.xLow & ") <= Stop Loss: $" & bar.xLow,
                    "Done!"}, Seen.Skip(Seen.Count - 4).Take(3).Concat({main.lblStat.Text}))
                ' Row 3, opened today, is never offered on its day range. Only the accepted row 4
                ' shows "--"; the others keep quantity 1.
                Assert.Equal({"1", "1", "--", "1"}, Enumerable.Range(2, 4).Select(Function(r) If(Book(main)(r, 8).Text = "--", "--", Book(main)(r, 5).Text)))
                ' The closed row's exit price is the current price that hit its stop.
                Assert.Equal(CStr(price), Book(main)(4, 9).Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub PositionSize_IsCappedByAvailableCash()
        Run(Sub()
                Dim main = Begin()
                Settings.InvestR = 25
                SelectStock(main, 2)
                ShowPortfolio(main)
                Dim sale = Price("AAPL")
                ' Leaves 1.5 times the price available, less than 25% of the assets.
                Trade(main, True, 10000 - 1.5 * sale, 1, "Yes")
                main.tabMain.SelectedTab = main.MetroSetSetTabPage1
                Reply("OK")
                main.btnPL.PerformClick()
                ' Target and stop sit 500 above and 250 below the sale, matching the gain and loss
                ' limits of 10000 cash.
                Assert.Equal("Quantity:        1" & vbCrLf & "Target Price: " & Math.Round(sale + 500, 2) & vbCrLf & "Stop Loss:     " & Math.Round(sale - 250, 2), Seen.Last())
            End Sub)
    End Sub

    <Fact>
    Public Sub NewPortfolioMonth_CarriesOpenTradesAndAddsProfitThenMonthIsChosen()
        Run(Sub()
                Dim main = Begin()
                SelectStock(main, 2)
                ShowPortfolio(main)
                Trade(main, True, 100, 10, "Yes")
                Choose(main, "MSFT")
                Trade(main, True, 50, 2, "Yes")
                Trade(main, False, 60, 2, "Yes")
                ' The portfolio was last rolled over a month ago.
                Dim month = Settings.PortfolioName, last = Date.Today.AddMonths(-1).Year & Date.Today.AddMonths(-1).Month
                main.wbPortfolio.ActiveWorkbook.Worksheets(month).Name = last
                Settings.PortfolioName = last
                Reply(Sub(f)
                          Dim dlg = CType(f, frmAnalysisSettings)
                          ' The new portfolio button raises the confirmation answered by the "Yes"
                          ' below, and OK then closes the dialog.
                          Click(dlg.btnNewPortfolio)
                          Click(dlg.btnOK)
                      End Sub)
                Reply("Yes")
                main.btnAnalysisSettings.PerformClick()
                Assert.StartsWith("This action will close the current month, transfer open trades to the next month and add profits to Cash Value.", Seen.Last())
                ' Cash becomes 10000 plus the closed MSFT profit of (60 - 50) × 2 = 20.
                Assert.Equal({month, "10020"}, {Settings.PortfolioName, CStr(Settings.CashVal)})
                ' Only the open AAPL buy is carried over, so row 3 of the new sheet is empty.
                Assert.Equal({today, "AAPL", "10", "100", "Manual Trade", ""}, {Book(main)(2, 0).Text, Book(main)(2, 1).Text, Book(main)(2, 5).Text, Book(main)(2, 6).Text, Book(main)(2, 13).Text, Book(main)(3, 1).Text})
                RefreshPrices(main, "Yes")
                Dim old = main.wbPortfolio.ActiveWorkbook.Worksheets(last).Cells
                ' On the old sheet, the carried row is marked and the closed MSFT row keeps its
                ' note.
                Assert.Equal({"Carried Forward", "Manual Trade"}, {old(2, 13).Text, old(3, 13).Text})
                ' The carried position's capital, 10 × 100, is taken from the new cash.
                Assert.Equal(Math.Round(10020 - 1000, 2), Math.Round(CDbl(Book(main)(0, 13).Value), 2))
                Dim months As String() = Nothing
                Reply(Sub(f)
                          Dim dlg = CType(f, frmAnalysisSettings)
                          months = dlg.txtPName.Items.Cast(Of String)().ToArray()
                          ' Choosing last month's name switches the setting and the active sheet
                          ' to it.
                          dlg.txtPName.Text = last
                          dlg.Close()
                      End Sub)
                main.btnAnalysisSettings.PerformClick()
                Assert.Equal({last, month}, months)
                Assert.Equal(last, Settings.PortfolioName)
                Assert.Equal(last, main.wbPortfolio.ActiveWorkbook.ActiveWorksheet.Name)
                ' Closing the current month a second time fails on the sheet name, and leaves the sheets unlocked.
                Dim failure As Exception = Nothing
                Reply(Sub(f)
                          ' Queued inside the handler, because the confirmation appears only after
                          ' the dialog is shown.
                          Reply("Yes")
                          Try
                              Click(CType(f, frmAnalysisSettings).btnNewPortfolio)
                          Catch ex As Exception
                              failure = ex
                          End Try
                          f.Close()
                      End Sub)
                main.btnAnalysisSettings.PerformClick()
                Assert.NotNull(failure)
                Assert.True(Unlocked(main.wbPortfolio))
            End Sub)
    End Sub

    <Fact>
    Public Sub Guards_CancelOnNoAndOfflineRefresh()
        Run(Sub()
                Dim main = Begin()
                SelectStock(main, 2)
                ShowPortfolio(main)
                Trade(main, True, 100, 10, "Yes")
                PickTrade(main, 2)
                ' "No" declines the removal, and "OK" acknowledges the cancellation message.
                Reply("No")
                Reply("OK")
                main.btnRemStock.PerformClick()
                Assert.Equal({"Are you sure you want to remove this stock record item (AAPL)?", "Operation Cancelled"}, Seen.Skip(Seen.Count - 2))
                Assert.Equal("AAPL", Book(main)(2, 1).Text)
                Reply(Sub(f)
                          Click(CType(f, frmAnalysisSettings).btnNewPortfolio)
                          f.Close()
                      End Sub)
                Reply("No")
                Reply("OK")
                main.btnAnalysisSettings.PerformClick()
                Assert.Equal("Operation Cancelled", Seen.Last())
                ' Declining the rollover leaves the sheet count at two, the current month and the
                ' settings sheet count seen earlier.
                Assert.Equal(2, main.wbPortfolio.ActiveWorkbook.Worksheets.Count)
                ' The Finally restores the connection so a failure here cannot leave later steps
                ' offline.
                Offline()
                Try
                    Reply("OK")
                    main.btnFinder.PerformClick()
                    Assert.Equal("Could not connect to online data...", Seen.Last())
                    ' The alarm's five-minute tick offline only tells so in the status line.
                    GetType(Timer).GetMethod("OnTick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main.tmrAlarm, {EventArgs.Empty})
                    Assert.Equal("Could not connect to online data...", main.lblStat.Text)
                Finally
                    Online()
                End Try
                Assert.DoesNotContain(Seen, Function(s) s.StartsWith("UNEXPECTED"))
            End Sub)
    End Sub

    Private Function Price(symbol As String) As Double
        Return lstStocks.Find(Function(x) x.xSymbol = symbol).xLastSale
    End Function

    Private Function Colours(main As Form1) As Drawing.Color()
        ' Font colours of the first column for rows 2, 3 and 4, in that order.
        Return {Book(main)(2, 0).Font.Color, Book(main)(3, 0).Font.Color, Book(main)(4, 0).Font.Color}
    End Function
End Class

''' <summary>Steps of the portfolio rule tests.</summary>
Friend Module PortfolioRuleSteps
    ''' <summary>A trade row as a user types it into the portfolio sheet (date, symbol, quantity, cost, note).</summary>
    Sub Hold(main As Form1, row As Integer, symbol As String, qty As Integer, cost As Double, Optional day As String = Nothing, Optional note As String = "Manual Trade")
        Dim cells = Book(main)
        cells(row, 0).Value = If(day, Date.Today.ToString("yyyy-MM-dd"))
        cells(row, 1).Value = symbol
        cells(row, 5).Value = qty
        ' Rounded to two places so a computed price such as a sale minus 60 is stored as a user
        ' would type it.
        cells(row, 6).Value = Math.Round(cost, 2)
        cells(row, 13).Value = note
    End Sub

    ''' <summary>Opens Settings, optionally changes it, and presses OK; the portfolio is then valued anew.</summary>
    Sub Recalculate(main As Form1, Optional change As Action(Of frmAnalysisSettings) = Nothing)
        ' Registered before the click that opens the settings dialog, which it then fills and
        ' confirms.
        Reply(Sub(f)
                  Dim dlg = CType(f, frmAnalysisSettings)
                  If change IsNot Nothing Then change(dlg)
                  Click(dlg.btnOK)
              End Sub)
        main.btnAnalysisSettings.PerformClick()
    End Sub
End Module
