Imports System.IO
Imports System.Text.RegularExpressions

''' <summary>One test per job of the program, driven from its entry as a user drives it.</summary>
Public Class JobTests
    <Fact>
    Public Sub Start_Unlicensed_ShowsLicenceDialogAndLocksFeatures()
        ' Run executes the body on the harness's UI thread with an empty reply queue and a cleared
        ' Seen list, then closes every window, so nothing one test leaves open reaches the next.
        Run(Sub()
                ' Queued before StartApp because the first modal dialog opens while the window
                ' starts; with nothing queued the harness would close it and record it as
                ' UNEXPECTED.
                Reply(Sub(f) f.Close())
                Dim main = StartApp(licensed:=False)
                Assert.Contains("|   Not Licensed", main.Text)
                ' StartApp copies the data files from src/data each time, so row 2, the first
                ' watchlist row, holds the same stock in every test.
                Assert.Equal("AAPL", Watch(main)(2, 0).Text)
                Assert.Equal("Apple Inc.", Watch(main)(2, 1).Text)
                Assert.False(main.rbpWatch.Enabled)
                Assert.True(main.rbpApp.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub SelectStock_ShowsPriceAndLoadsHistory()
        Run(Sub()
                Dim main = StartApp()
                SelectStock(main, 3)
                Assert.Equal("MSFT", currSym)
                ' Any of three price prefixes is accepted because which one appears depends on the
                ' market state at the time the test runs.
                Assert.Matches("^(Current Market|Pre-Market|Post-Market) Price: \$\d+\.\d\d \(-?\d+\.\d\d%\)" & vbCrLf & "Bid: .* \| Ask: .* \| Day Range: ", main.lblStockPrice.Text)
                Assert.True(lstCandles.Count > 400)
                Assert.Equal("MSFT", main.btnSelectedStock.Text)
                ' A symbol the quote service does not know: the fetch ends as told, and the next stock is fetched.
                Watch(main)(7, 0).Value = "ZZZZ"
                ' Selected directly rather than through SelectStock: Settle waits for an empty
                ' status label, and after this failed fetch the label keeps its failure text.
                main.WorkbookView1.ActiveWorkbook.Worksheets(0).Cells(7, 0).Select()
                WaitFor(Function() Not main.tmrFetchData.Enabled AndAlso Not main.bwFetchData.IsBusy)
                Assert.Equal("Could not connect to online data...", main.lblStat.Text)
                Assert.True(main.MetroSetSetTabPage1.Enabled)
                ' A normal selection that completes afterwards shows that the failed fetch left
                ' the watchlist usable.
                SelectStock(main, 2)
                Assert.Equal("AAPL", main.btnSelectedStock.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub PortfolioTab_SwitchesCaptions()
        Run(Sub()
                Dim main = StartApp()
                ShowPortfolio(main)
                ' ShowPortfolio pumps messages after switching tabs, so the three captions are
                ' read after the tab change has been handled.
                Assert.Equal("Add Trade", main.btnNewStock.Text)
                Assert.Equal("Remove Trade", main.btnRemStock.Text)
                Assert.Equal("Current Price", main.btnFinder.Text)
                main.tabMain.SelectedTab = main.MetroSetSetTabPage1
                Assert.Equal("Add Stock", main.btnNewStock.Text)
                Assert.Equal("Stock Finder", main.btnFinder.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub AddStock_BySymbol_AddsRowDropDownEntryAndTicker()
        Run(Sub()
                Dim main = StartApp()
                Reply(Sub(f)
                          Dim dlg = CType(f, frmNewStock)
                          dlg.txtSymbol.Text = "NVDA"
                          ' The reply runs from the message loop while the dialog is modal;
                          ' WaitFor keeps pumping messages so the dialog's search can fill its
                          ' grid before OK is clicked.
                          WaitFor(Function() dlg.dgStocks.Rows.Count = 1)
                          Click(dlg.btnOK)
                          dlg.Close()
                      End Sub)
                ' PerformClick returns only once the modal dialog has closed, so the new stock is
                ' already in row 7, the first empty row after the five stocks in rows 2 to 6.
                main.btnNewStock.PerformClick()
                Assert.Equal("NVDA", Watch(main)(7, 0).Text)
                Assert.Equal("NVIDIA Corporation", Watch(main)(7, 1).Text)
                Assert.Equal("NASDAQ", Watch(main)(7, 4).Text)
                Assert.Contains(main.btnSelectedStock.DropDownItems.Cast(Of RibbonButton)(), Function(b) b.Text = "NVDA")
                ' A double-click on a listed symbol with a caret adds that stock.
                lstStocks.Add(New StockItem With {.xSymbol = "GSAT^B", .xName = "Globalstar Pref B", .xLastSale = 25, .xIndustry = "Telecom", .xExchange = "AMEX"})
                Reply(Sub(f)
                          Dim dlg = CType(f, frmNewStock)
                          ' The Finally closes the dialog even when the wait times out, so the
                          ' modal call returns and the test fails instead of hanging.
                          Try
                              dlg.txtSymbol.Text = "GSAT^B"
                              WaitFor(Function() dlg.dgStocks.Rows.Count = 1)
                              DoubleClickRow(dlg.dgStocks, 0)
                          Finally
                              dlg.Close()
                          End Try
                      End Sub)
                main.btnNewStock.PerformClick()
                ' The second added stock lands in row 8, just below NVDA.
                Assert.Equal({"GSAT^B", "Globalstar Pref B"}, {Watch(main)(8, 0).Text, Watch(main)(8, 1).Text})
                ' A symbol that no listed stock matches lists nothing, and Add has nothing to add.
                Dim listed = -1
                Reply(Sub(f)
                          Dim dlg = CType(f, frmNewStock)
                          Try
                              ' There is no state to wait for here, because a grid with zero rows
                              ' already matches before the search runs, so the loop is pumped for
                              ' a fixed time instead.
                              Pump(800)
                              listed = dlg.dgStocks.Rows.Count
                              ' Queued inside the reply because the OK click opens a message box
                              ' while this dialog is still open; OK is its answer.
                              Reply("OK")
                              Click(dlg.btnOK)
                          Finally
                              dlg.Close()
                          End Try
                      End Sub)
                ' The dialog is opened directly with the symbol passed to its constructor, and
                ' Using disposes of it once ShowDialog returns.
                Using unknown As New frmNewStock("ZZZZ")
                    unknown.ShowDialog()
                End Using
                Assert.Equal(0, listed)
                Assert.Equal("Select an item first", Seen.Last())
                Assert.Equal("", Watch(main)(9, 0).Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub RemoveStock_RemovesRowAndDropDownEntry()
        Run(Sub()
                Dim main = StartApp()
                SelectStock(main, 6)
                Reply("Yes")
                main.btnRemStock.PerformClick()
                Assert.Equal("", Watch(main)(6, 0).Text)
                ' The drop-down falls from five entries to four, one for each remaining watchlist
                ' row.
                Assert.Equal(4, main.btnSelectedStock.DropDownItems.Count)
                ' No UNEXPECTED entry means the removal opened no dialog beyond the one
                ' confirmation answered with Yes.
                Assert.DoesNotContain(Seen, Function(s) s.StartsWith("UNEXPECTED"))
            End Sub)
    End Sub

    <Fact>
    Public Sub MoveRow_UpAndDown_SwapsRows()
        Run(Sub()
                Dim main = StartApp()
                SelectStock(main, 3)
                ' Moving row 3 up swaps MSFT into row 2 and AAPL into row 3; row 4, IBM, then
                ' moves down past KO.
                main.btnMoveUp.PerformClick()
                Assert.Equal("MSFT", Watch(main)(2, 0).Text)
                Assert.Equal("AAPL", Watch(main)(3, 0).Text)
                SelectStock(main, 4)
                main.btnMoveDown.PerformClick()
                Assert.Equal("KO", Watch(main)(4, 0).Text)
                Assert.Equal("IBM", Watch(main)(5, 0).Text)
                ' The first drop-down entry follows the new order of the rows.
                Assert.Equal("MSFT", CType(main.btnSelectedStock.DropDownItems(0), RibbonButton).Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub MarkRow_TogglesLightGreenFill()
        Run(Sub()
                Dim main = StartApp()
                SelectStock(main, 4)
                main.btnMark.PerformClick()
                ' A5:E5 is zero-based row 4, the row selected above; a second click clears the
                ' fill.
                Assert.Equal(SpreadsheetGear.Colors.LightGreen, Watch(main)("A5:E5").Interior.Color)
                main.btnMark.PerformClick()
                Assert.NotEqual(SpreadsheetGear.Colors.LightGreen, Watch(main)("A5:E5").Interior.Color)
            End Sub)
    End Sub

    <Fact>
    Public Sub PositionSize_ShowsQuantityTargetAndStop()
        Run(Sub()
                Dim main = StartApp()
                SelectStock(main, 2)
                Reply("OK")
                main.btnPL.PerformClick()
                Dim price = lstStocks.Find(Function(x) x.xSymbol = "AAPL").xLastSale
                ' For example, a last sale of 150 gives quantity floor(1000/150) = 6, target 500/6
                ' + 150 = 233.33 and stop 150 − 250/6 = 108.33.
                Dim qty = Math.Floor(1000 / price)
                Assert.Equal("Quantity:        " & qty & vbCrLf & "Target Price: " & Math.Round(500 / qty + price, 2) & vbCrLf & "Stop Loss:     " & Math.Round(price - 250 / qty, 2), Seen.Last())
            End Sub)
    End Sub

    <Fact>
    Public Sub ManualTrade_BuyThenSell_OpensAndClosesRow()
        Run(Sub()
                Dim main = StartApp()
                SelectStock(main, 2)
                ShowPortfolio(main)
                ' Yes answers the confirmation the trade ticket raises; the ticket's fields are
                ' filled by the reply that TradeOn queues.
                Trade(main, True, 100, 10, "Yes")
                Dim today = Date.Today.ToString("yyyy-MM-dd")
                Assert.Equal({today, "AAPL", "10", "100"}, {Book(main)(2, 0).Text, Book(main)(2, 1).Text, Book(main)(2, 5).Text, Book(main)(2, 6).Text})
                Dim price = CDbl(Book(main)(2, 7).Text)
                Assert.Equal(Math.Round((price - 100) * 10, 2), Math.Round(CDbl(Book(main)(2, 8).Value), 2))
                ' StartApp sets the cash to 10000; buying 10 at 100 takes 1000.
                Assert.Equal(10000 - 1000, Settings.TotalAvailable)
                Trade(main, False, 110, 10, "Yes")
                Assert.Equal("Close out position(s) on AAPL From " & today & "?", Seen.Last())
                Assert.Equal({"--", "110", today, "100", "in 0 Day(s)"}, {Book(main)(2, 8).Text, Book(main)(2, 9).Text, Book(main)(2, 10).Text, Book(main)(2, 11).Text, Book(main)(2, 12).Text})
                Assert.Equal("100", Book(main)(0, 11).Text)
                ' Selling the 10 at 110 returns 1100: 9000 + 1100 = 10100, and the profit of 100
                ' appears in the row and in the total in row 0.
                Assert.Equal(10100, Settings.TotalAvailable)
            End Sub)
    End Sub

    <Fact>
    Public Sub RemoveTrade_RemovesRowAndSnapshotFolder()
        Run(Sub()
                Dim main = StartApp()
                SelectStock(main, 2)
                ShowPortfolio(main)
                Trade(main, True, 100, 10, "Yes")
                Dim folder = Path.Combine(AppPath, "images", "charts", "AAPL", Date.Today.ToString("yyyy-MM-dd"))
                ' The folder is created here so that its deletion by the removal can be checked.
                Directory.CreateDirectory(folder)
                ' A row with a blank date holds no trade to remove.
                main.wbPortfolio.ActiveWorkbook.Worksheets(Settings.PortfolioName).Cells(3, 1).Select()
                ' No confirmation is queued for this click, and any dialog it opened would be
                ' recorded in Seen as UNEXPECTED.
                main.btnRemStock.PerformClick()
                Assert.Equal("AAPL", Book(main)(2, 1).Text)
                ' Unlocked checks that the rejected removal released the portfolio view's lock,
                ' which another thread must be able to take.
                Assert.True(Unlocked(main.wbPortfolio))
                main.wbPortfolio.ActiveWorkbook.Worksheets(Settings.PortfolioName).Cells(2, 1).Select()
                Reply("Yes")
                main.btnRemStock.PerformClick()
                Assert.Equal("", Book(main)(2, 1).Text)
                Assert.False(Directory.Exists(folder))
                ' Removing the bought trade returns its 1000 to the cash.
                Assert.Equal(10000, Settings.TotalAvailable)
            End Sub)
    End Sub

    <Fact>
    Public Sub TradeTargetAndStop_SetThenEdit()
        Run(Sub()
                Dim main = StartApp()
                SelectStock(main, 2)
                ShowPortfolio(main)
                Trade(main, True, 100, 10, "Yes")
                main.wbPortfolio.ActiveWorkbook.Worksheets(Settings.PortfolioName).Cells(2, 1).Select()
                main.btnPL.PerformClick()
                ' With no note yet, the row gets a target of 1.5 times and a stop of 0.75 times
                ' the cost of 100.
                Assert.Equal("Manual Trade - TP: 150 | SL: 75", Book(main)(2, 13).Text)
                Dim boxes As String() = Nothing
                Reply(Sub(f)
                          Dim dlg = CType(f, frmTPAL)
                          dlg.txtCP.Text = "110"
                          Click(dlg.btnTPSL)
                          boxes = {dlg.txtTP.Text, dlg.txtSL.Text, dlg.txtProfit.Text, dlg.txtLoss.Text}
                          dlg.txtTP.Text = "170"
                          Click(dlg.btnOK)
                      End Sub)
                main.btnPL.PerformClick()
                ' From a current price of 110 the dialog gives 160 and 85; on 10 shares that is a
                ' profit of (160 − 110) × 10 = 500 and a loss of (110 − 85) × 10 = 250.
                Assert.Equal({"160", "85", "500", "250"}, boxes)
                ' The edited target of 170 is written back with two decimals.
                Assert.Equal("Manual Trade - TP: 170.00 | SL: 85.00", Book(main)(2, 13).Text)
                ' A dash in the note's own text and a stop below zero are read as they are.
                Book(main)(2, 13).Value = "Re-entry - TP: 150 | SL: -5"
                Reply(Sub(f)
                          boxes = {CType(f, frmTPAL).txtTP.Text, CType(f, frmTPAL).txtSL.Text}
                          f.Close()
                      End Sub)
                main.btnPL.PerformClick()
                Assert.Equal({"150", "-5"}, boxes)
                ' A row without a cost fails, and leaves the sheet unlocked.
                Book(main)(2, 6).Value = ""
                ' The exception propagates through PerformClick to the assertion.
                Assert.ThrowsAny(Of InvalidCastException)(Sub() main.btnPL.PerformClick())
                Assert.True(Unlocked(main.wbPortfolio))
            End Sub)
    End Sub
End Class
