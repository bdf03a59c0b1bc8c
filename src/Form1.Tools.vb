' Handles Form1's toolbar actions. Four market-mover buttons and the TradingView button check the
' connection, then open frmTradingView or frmTVTechIndicators. The Finder button either opens
' frmFinder or starts a portfolio quote refresh, and the Mark button toggles a highlight on the
' selected grid row. UpdateAssets rewrites the portfolio sheet from lstStocks: it recomputes each
' open trade's profit formula, warning colours and sheet totals, and stores the cash figures in
' My.Settings. A refresh starts in btnFinder_Click, which sets tmrGetAllI to the first data row
' and starts tmrGetAllCurr; its ticks skip closed-trade rows and hand the next open row to
' GetYahooDataWBPortfolio.
Imports MetroSet_UI.Forms
Imports SpreadsheetGear

Partial Public Class Form1

    '~~> To hold Active Tab (Porfolio/Watchlist)

#Region "Ribbon"

    'Trading view

#End Region

#Region "Open Form via ribbon"

    ''' <summary>
    ''' Each market-mover button follows the same pattern. Without a connection it shows an error,
    ''' clears boolNews and stops; otherwise it opens a new frmTradingView on its page, so repeated
    ''' clicks open separate windows.
    ''' </summary>
    Private Sub btnMostVolatile_Click(sender As Object, e As EventArgs) Handles btnMostVolatile.Click
        If CheckForInternetConnection() = False Then
            MetroSetMessageBox.Show(Me, "Could not connect to online data...", "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Error)

            boolNews = False

            Exit Sub
        End If

        Dim frmTV As New frmTradingView("https://www.tradingview.com/markets/stocks-usa/market-movers-most-volatile/")
        frmTV.Show()
    End Sub

    ''' <summary>
    ''' Same pattern as btnMostVolatile_Click, for the most-active page.
    ''' </summary>
    Private Sub btnMostActive_Click(sender As Object, e As EventArgs) Handles btnMostActive.Click
        If CheckForInternetConnection() = False Then
            MetroSetMessageBox.Show(Me, "Could not connect to online data...", "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Error)

            boolNews = False

            Exit Sub
        End If

        Dim frmTV As New frmTradingView("https://www.tradingview.com/markets/stocks-usa/market-movers-active/")
        frmTV.Show()
    End Sub

    ''' <summary>
    ''' Same pattern as btnMostVolatile_Click, for the top-losers page.
    ''' </summary>
    Private Sub btnTopLosers_Click(sender As Object, e As EventArgs) Handles btnTopLosers.Click
        If CheckForInternetConnection() = False Then
            MetroSetMessageBox.Show(Me, "Could not connect to online data...", "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Error)

            boolNews = False

            Exit Sub
        End If

        Dim frmTV As New frmTradingView("https://www.tradingview.com/markets/stocks-usa/market-movers-losers/")
        frmTV.Show()
    End Sub

    ''' <summary>
    ''' Same pattern as btnMostVolatile_Click, for the top-gainers page.
    ''' </summary>
    Private Sub btnTopGainers_Click(sender As Object, e As EventArgs) Handles btnTopGainers.Click
        If CheckForInternetConnection() = False Then
            MetroSetMessageBox.Show(Me, "Could not connect to online data...", "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Error)

            boolNews = False

            Exit Sub
        End If

        Dim frmTV As New frmTradingView("https://www.tradingview.com/markets/stocks-usa/market-movers-gainers/")
        frmTV.Show()
    End Sub

#End Region

#Region "Finder"

    ''' <summary>
    ''' The button's caption picks the mode. When it reads "Stock Finder" the click opens or raises
    ''' the finder window; any other caption starts a portfolio quote refresh instead.
    ''' </summary>
    Private Sub btnFinder_Click(sender As Object, e As EventArgs) Handles btnFinder.Click
        If CheckForInternetConnection() = False Then
            MetroSetMessageBox.Show(Me, "Could not connect to online data...", "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Error)

            boolNews = False

            Exit Sub
        End If

        'check if open
        If btnFinder.Text = "Stock Finder" Then
            ' frmS stays set after the first open, so later clicks only raise it, and the
            ' ListViewItem with image 0 is added to lvWindows once, together with the window.
            If frmS Is Nothing Then
                frmS = New frmFinder

                lvFrmS = New ListViewItem
                lvFrmS.ImageIndex = 0
                lvFrmS.ToolTipText = "Stock Finder"
                lvWindows.Items.Add(lvFrmS)

                frmS.Show()
            Else
                frmS.BringToFront()
            End If
        Else
            Dim input As DialogResult
            input = MetroSetMessageBox.Show(Me, "Check TP & SL levels and close out if met during this process?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            ' Any result other than Yes or No leaves TPSLCheck at its previous value.
            If input = DialogResult.No Then
                TPSLCheck = False
            ElseIf input = DialogResult.Yes Then
                TPSLCheck = True
            End If

            ' Index 2 is the first data row (A3) below the two header rows. The grid is disabled
            ' while tmrGetAllCurr walks the rows from there.
            tmrGetAllI = 2
            wbPortfolio.Enabled = False
            tmrGetAllCurr.Start()
        End If
    End Sub

#End Region

#Region "TradingView"

    ''' <summary>
    ''' Builds an EXCHANGE:SYMBOL string from the selected watchlist row and shows it in the
    ''' TradingView indicators window, creating that window when frmTDViewOpen is False.
    ''' </summary>
    Private Sub btnTradingViewIn_Click(sender As Object, e As EventArgs) Handles btnTradingViewIn.Click
        If CheckForInternetConnection() = False Then
            MetroSetMessageBox.Show(Me, "Could not connect to online data...", "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Error)

            boolNews = False

            Exit Sub
        End If

        ' The sheet is unprotected only for the lookup, and both exits below re-protect it before
        ' releasing the lock.
        WorkbookView1.GetLock()
        WorkbookView1.ActiveWorkbook.Worksheets(0).Unprotect("SHEET_PASSWORD")

        Dim cells = WorkbookView1.ActiveWorkbook.Worksheets(0).Cells
        ' activeRow is zero-based and the symbol lives in column A, hence activeRow + 1 in the A1
        ' reference.
        currStock = lstStocks.Find(Function(p) p.xSymbol = cells("A" & activeRow + 1).Text)
        ' A header, blank or unlisted row finds an empty item: there is no stock to show.
        If currStock.xName Is Nothing Then
            WorkbookView1.ActiveWorkbook.Worksheets(0).Protect("SHEET_PASSWORD")
            WorkbookView1.ReleaseLock()
            Exit Sub
        End If

        Dim strInput As String = currStock.xSymbol.ToUpper

        ' For example, ^TNX becomes /PTNX before the exchange prefix is added.
        If strInput.Contains("^") Then
            '        ^TYX Exchange not found - iShares - Choose: AMEX:TLT, TVC:TYX
            '^TNX Exchange not found - Group - Choose:TVC:TNX, FSA:TNX
            '^FVX Exchange not found - Group - Chose:TVC:FVX, FSA:FVX
            '^DXY Exchange not found - Choose: FOREXCOM:DXY, TVC:DXY, ICEUS:DXY
            '^GSPC Exchange not found - Choose: SP:SPX, TVC:SPX
            strInput = strInput.Replace("^", "/P")
        End If

        ' An exchange of nyse with symbol abc gives NYSE:ABC.
        strHTMLStock = currStock.xExchange.ToUpper & ":" & strInput
        WorkbookView1.ActiveWorkbook.Worksheets(0).Protect("SHEET_PASSWORD")
        WorkbookView1.ReleaseLock()

        'check if open
        If frmTDViewOpen = False Then
            ' Whether the next click reuses this window depends on frmTDViewOpen, which this
            ' method only reads.
            frmTDView = New frmTVTechIndicators(strHTMLStock)
            frmTDView.SetStockHTML()

            lvFrmTDView = New ListViewItem
            lvFrmTDView.ImageIndex = 4
            lvFrmTDView.ToolTipText = "TradingView Indicators"
            lvWindows.Items.Add(lvFrmTDView)

            frmTDView.Show()
        Else
            'update
            frmTVTechIndicators.strIn = strHTMLStock
            ' The shared strIn is set before SetStockHTML, so the open window loads the newly
            ' selected stock.
            frmTDView.SetStockHTML()

            frmTDView.BringToFront()
        End If
    End Sub


#End Region

#Region "HighlightActiveRowsByCellCriteria"

    ''' <summary>
    ''' Toggles a light-green fill on the selected row: columns A to E on the watchlist or A to N on
    ''' the portfolio. Any activeTab other than "Watchlist" means the portfolio.
    ''' </summary>
    Private Sub btnMark_Click(sender As Object, e As EventArgs) Handles btnMark.Click
        If activeTab = "Watchlist" Then
            ' Zero-based rows 0 and 1 are headers, so only index 2 (A3) and below can be marked. A
            ' second click on a green row clears the fill.
            If activeRow > 1 Then
                WorkbookView1.GetLock()
                WorkbookView1.ActiveWorkbook.Worksheets(0).Unprotect("SHEET_PASSWORD")

                Dim cells = WorkbookView1.ActiveWorkbook.Worksheets(0).Cells
                If cells("A" & CStr(activeRow + 1) & ":E" & CStr(activeRow + 1)).Interior.Color = Colors.LightGreen Then
                    cells("A" & CStr(activeRow + 1) & ":E" & CStr(activeRow + 1)).Interior.Color = Nothing
                Else
                    cells("A" & CStr(activeRow + 1) & ":E" & CStr(activeRow + 1)).Interior.Color = Colors.LightGreen
                End If

                WorkbookView1.ActiveWorkbook.Worksheets(0).Protect("SHEET_PASSWORD")
                WorkbookView1.ReleaseLock()
            End If
        Else
            If activeRowportfolio > 1 Then
                wbPortfolio.GetLock()

                ' The portfolio sheet is found by the name stored in My.Settings.PortfolioName.
                Dim cells = wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells

                If cells("A" & CStr(activeRowportfolio + 1) & ":N" & CStr(activeRowportfolio + 1)).Interior.Color = Colors.LightGreen Then
                    cells("A" & CStr(activeRowportfolio + 1) & ":N" & CStr(activeRowportfolio + 1)).Interior.Color = Nothing
                Else
                    cells("A" & CStr(activeRowportfolio + 1) & ":N" & CStr(activeRowportfolio + 1)).Interior.Color = Colors.LightGreen
                End If

                wbPortfolio.ReleaseLock()
            End If
        End If
    End Sub

#End Region

#Region "Timers"

    ''' <summary>
    ''' Rewrites the portfolio rows from lstStocks and recomputes totals while holding the
    ''' wbPortfolio lock; the returned True carries no other information.
    ''' </summary>
    Public Function UpdateAssets()
        wbPortfolio.GetLock()

        Dim CashinTradesC As Double = 0
        Dim CurrTradesC As Double = 0
        Dim istopUsedRan As Integer = 0
        Dim SumRecord As Double
        Dim usedRanP As Integer = wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).UsedRange.RowCount - 1

        ' The first blank cell in column A ends the data block. istopUsedRan keeps the last filled
        ' index and stays 0 when row 2 is blank, so the next loop then does nothing.
        For i = 2 To usedRanP
            If wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 0).Text = "" Then
                Exit For
            End If

            istopUsedRan = i
        Next

        For i = 2 To istopUsedRan
            'test for pos or neg next
            Dim currStock As sharedparams.StockItem = lstStocks.Find(Function(p) p.xSymbol = wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 1).Text)

            ' A symbol missing from the listings finds an empty item; its row keeps its price and names.
            If currStock.xName IsNot Nothing Then
                wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 7).Value = currStock.xLastSale
                wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 2).Value = currStock.xName
                wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 3).Value = currStock.xIndustry
                wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 4).Value = currStock.xExchange
            End If

            If wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 8).Text.Contains("--") = False Then
                wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 8).Value = "=-1*((G" & i + 1 & "-H" & i + 1 & ")*F" & i + 1 & ")"

                CurrTradesC += wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 8).Value
                ' The leading apostrophe stores -- as text in column L for an open trade.
                wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 11).Value = "'--"
                ' SumRecord adds |F| times G for each open row, so F=-5 and G=10 add 50, the same
                ' as F=5.
                SumRecord += Math.Abs(wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 5).Value) * wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 6).Value

                'CHECK VALUE When Updating Assets
                Dim PL As Double = wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 8).Text
                ' Warning limits are percentages of CashVal. With CashVal 10000 and HiWarn 5,
                ' HiVal is 500, so a profit of 600 turns the row red. A loss is compared by size
                ' against LowVal, and a result of exactly 0 never triggers.
                Dim LowVal As Double = Math.Abs(My.Settings.CashVal * (My.Settings.LowWarn / 100))
                Dim HiVal As Double = Math.Abs(My.Settings.CashVal * (My.Settings.HiWarn / 100))

                ' The font is reset to black first, so a row that moves back inside the limits
                ' loses an earlier red.
                wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 0).EntireRow.Font.Color = Colors.Black

                If PL > 0 Then
                    If PL > HiVal Then
                        wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 0).EntireRow.Font.Color = Colors.Red

                        If btnAlarm.Checked Then
                            PlayBackgroundSoundResource()
                        End If
                    End If
                Else
                    If Math.Abs(PL) > LowVal Then
                        wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 0).EntireRow.Font.Color = Colors.Red

                        If btnAlarm.Checked Then
                            PlayBackgroundSoundResource()
                        End If
                    End If
                End If

            Else
                ' Closed rows add their column L value to the running sum and are greyed; column L
                ' must hold a number here for the addition.
                CashinTradesC += wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 11).Value

                wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 0).EntireRow.Font.Color = Colors.DarkGray

                If wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 10).Text <> "" Then
                    ' Column M shows "in N Day(s)" from K minus A when K is filled; K ten days
                    ' after A gives "in 10 Day(s)".
                    wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 12).Value = "=""in ""&IF(K" & i + 1 & "="""","""",K" & i + 1 & "-A" & i + 1 & ")&"" Day(s)"""
                Else
                    wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 12).Value = ""
                End If
            End If
        Next

        ' Autofits from column C through the second-to-last used column.
        For s = 2 To wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).UsedRange.ColumnCount - 2
            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(2, s).EntireColumn.AutoFit()
        Next

        ' Totals use A1 rows, so the last index istopUsedRan becomes row istopUsedRan+1; with no
        ' rows the sums cover row 3 alone and never reach the total's own cell.
        wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(0, 8).Value = "=SUM(I3:I" & Math.Max(istopUsedRan, 2) + 1 & ")"

        wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(0, 11).Value = "=SUM(L3:L" & Math.Max(istopUsedRan, 2) + 1 & ")"
        ' TotalAvailable subtracts the open-trade outlay: CashVal 10000, L1 500 and SumRecord 3000
        ' give 7500, while TotalAssetVals becomes 10500. Both read L1's displayed text as a
        ' number.
        My.Settings.TotalAvailable = My.Settings.CashVal + wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(0, 11).Text - SumRecord
        My.Settings.TotalAssetVals = My.Settings.CashVal + wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(0, 11).Text
        wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(0, 13).Value = My.Settings.TotalAvailable

        wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(0, 8).EntireColumn.AutoFit()

        wbPortfolio.ReleaseLock()

        Return True
    End Function

    ''' <summary>
    ''' Each tick drives one step of the refresh. It either fetches quotes for row tmrGetAllI or
    ''' skips forward past closed trades and restarts.
    ''' </summary>
    Private Sub tmrGetAllCurr_Tick(sender As Object, e As EventArgs) Handles tmrGetAllCurr.Tick
        btnMStatusv2.Text = ysMarketState

        ' Returning before Stop keeps the timer running, so the check repeats on the next tick.
        If lblStat.Text = "Fetching Data..." Then
            Exit Sub
        End If

        tmrGetAllCurr.Stop()

        wbPortfolio.GetLock()

        Dim cells = wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells
        Dim usedRanP As Integer = wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).UsedRange.RowCount

        'adjust column width
        wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(0, 8).EntireColumn.AutoFit()

        Dim boolHasLock As Boolean = True

        ' The lock is released before GetYahooDataWBPortfolio gets the current row and the full
        ' row count; the timer is not restarted on this path.
        If cells(tmrGetAllI, 8).Text <> "--" Then
            wbPortfolio.ReleaseLock()

            'Get Quotes
            GetYahooDataWBPortfolio(tmrGetAllI, usedRanP)
        Else
            If boolHasLock Then
            Else
                wbPortfolio.GetLock()
            End If

            Dim boolRunUpdate As Boolean = False

            While boolRunUpdate = False
                tmrGetAllI += 1

                lblStat.Text = "..." & tmrGetAllI & " / " & usedRanP

                If cells(tmrGetAllI, 8).Text <> "--" Then
                    boolRunUpdate = True
                    Exit While
                End If
            End While


            wbPortfolio.ReleaseLock()

            ' Restarting lets the next tick take the fetch branch for the row just found.
            tmrGetAllCurr.Start()
        End If
    End Sub

#End Region

End Class
