' The startup timer runs this code once. It loads three exchange listing CSVs into one stock list
' sorted by symbol, refreshes the watchlist and unlocks the ribbon and tabs according to the
' license check. When licensed, it holds the portfolio workbook lock while it fills each row with
' listing data and P/L formulas, colors rows against warning thresholds, writes column totals,
' stores available and total asset values in settings, and then starts the fetch timer. The
' new-stock button adds a watchlist entry or records a manual trade for the current symbol,
' depending on the active tab.
Imports CefSharp.WinForms
Imports MetroSet_UI.Forms
Imports RestSharp
Imports FinnhubNet.API
Imports System.Net.Http
Imports FinnhubNet
Imports System.Net.WebSockets
Imports SpreadsheetGear
Imports Skender.Stock.Indicators

Partial Public Class Form1


    Private Sub tmrStart_Tick(sender As Object, e As EventArgs) Handles tmrStart.Tick
        ' Stopping first keeps the tick from firing again, including while the license dialog
        ' below pumps messages.
        tmrStart.Stop()


        ' Each CSV opens as a workbook whose first sheet holds the rows: column 0 is the symbol, 1
        ' the name, 2 the last sale and 5 the industry.
        Dim wfull As IWorkbook = SpreadsheetGear.Factory.GetWorkbook(Application.StartupPath & "\stocks\nasdaq.csv")

        Dim shtFull As IWorksheet = wfull.Worksheets(0)

        Dim wamex As IWorkbook = SpreadsheetGear.Factory.GetWorkbook(Application.StartupPath & "\stocks\amex.csv")

        Dim shtamex As IWorksheet = wamex.Worksheets(0)

        Dim wnyse As IWorkbook = SpreadsheetGear.Factory.GetWorkbook(Application.StartupPath & "\stocks\nyse.csv")

        Dim shtnyse As IWorksheet = wnyse.Worksheets(0)

        Dim rngFull As IRange = shtFull.Cells
        Dim rngamex As IRange = shtamex.Cells
        Dim rngnyse As IRange = shtnyse.Cells


        lstStocks = New List(Of StockItem)
        ' Row 0 is the header and is skipped. Indices are zero-based, so the last row is RowCount
        ' - 1. A row whose price text won't convert to Double throws and is silently dropped, for
        ' example one with an empty price cell.
        For index = 1 To shtFull.UsedRange.RowCount - 1
            Try
                Dim ssstockitem = New StockItem
                Dim buffNm As String = rngFull.Item(index, 1).Text
                ' Names keep the HTML apostrophe entity, so it is decoded back to a plain
                ' apostrophe.
                buffNm = buffNm.Replace("&#39;", "'")
                ssstockitem.xName = buffNm
                ssstockitem.xSymbol = rngFull.Item(index, 0).Text
                ssstockitem.xLastSale = CType(rngFull.Item(index, 2).Text, Double)
                ssstockitem.xIndustry = rngFull.Item(index, 5).Text
                ssstockitem.xExchange = "NASDAQ"
                lstStocks.Add(ssstockitem)
            Catch ex As Exception

            End Try

        Next

        For index = 1 To shtamex.UsedRange.RowCount - 1
            Try
                Dim ssstockitem = New StockItem
                Dim buffNm As String = rngamex.Item(index, 1).Text
                buffNm = buffNm.Replace("&#39;", "'")
                ssstockitem.xName = buffNm
                ssstockitem.xSymbol = rngamex.Item(index, 0).Text
                ssstockitem.xLastSale = CType(rngamex.Item(index, 2).Text, Double)
                ssstockitem.xIndustry = rngamex.Item(index, 5).Text
                ssstockitem.xExchange = "AMEX"
                lstStocks.Add(ssstockitem)
            Catch ex As Exception

            End Try

        Next

        For index = 1 To shtnyse.UsedRange.RowCount - 1
            Try
                Dim ssstockitem = New StockItem
                Dim buffNm As String = rngnyse.Item(index, 1).Text
                buffNm = buffNm.Replace("&#39;", "'")
                ssstockitem.xName = buffNm
                ssstockitem.xSymbol = rngnyse.Item(index, 0).Text
                ssstockitem.xLastSale = CType(rngnyse.Item(index, 2).Text, Double)
                ssstockitem.xIndustry = rngnyse.Item(index, 5).Text
                ssstockitem.xExchange = "NYSE"
                lstStocks.Add(ssstockitem)
            Catch ex As Exception

            End Try

        Next


        ' OrderBy is stable, so a symbol listed in more than one file keeps NASDAQ, AMEX, NYSE
        ' order, and Find later returns the first of these.
        lstStocks = lstStocks.OrderBy(Function(x) x.xSymbol).ToList

        ' This runs once the combined list is complete and before the license gate, so it runs
        ' even when unlicensed.
        UpdateWatchlistData()

        Ribbon1.Enabled = True
        rbpApp.Enabled = True
        ' The dialog may change isLicensed, which is why the next check reads it again after the
        ' dialog closes.
        If isLicensed = False Then
            Dim fform = New frmLicense
            fform.ShowDialog()
        End If

        If isLicensed Then
            rbpAnalysis.Enabled = True
            rbpReport.Enabled = True
            rbpWatch.Enabled = True

            tabMain.Enabled = True
            Me.Text = "MiPro   |   Ver: " & My.Settings.AppVer & "   |   " & licensedat


            isReadyforInput = True
        Else
            Me.Text = "MiPro   |   Ver: " & My.Settings.AppVer & "   |   Not Licensed"
            lblStockPrice.Text = "No license found..." & vbCrLf & "Features locked"
            ' Leaving here keeps isStartup set and tmrFetchData stopped.
            Exit Sub

        End If
        pnlEST.BringToFront()

        ' All portfolio cell access sits between GetLock and ReleaseLock, and Finally releases the
        ' lock even when a conversion below throws.
        wbPortfolio.GetLock()
        Try
            Dim tcost As Double = 0
            Dim tvals As Double = 0
            Dim lastrow As Integer = 0
            ' Data rows start at row 2, which is sheet row 3. lastrow ends at the row before the
            ' first blank in column 0. It stays 0 when row 2 is blank, so the fill loop does not
            ' run.
            For index As Integer = 2 To wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).UsedRange.RowCount - 1
                If wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(index, 0).Text = "" Then Exit For
                lastrow = index
            Next

            For index As Integer = 2 To lastrow
                Dim txFill = lstStocks.Find(Function(x) x.xSymbol = wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(index, 1).Text)
                ' A symbol missing from the listings finds an empty item (no name); its row keeps
                ' the price and names it has.
                If txFill.xName IsNot Nothing Then
                    wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(index, 7).Value = Math.Round(txFill.xLastSale, 2)
                    wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(index, 2).Value = txFill.xName
                    wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(index, 3).Value = txFill.xIndustry
                    wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(index, 4).Value = txFill.xExchange
                End If
                ' A "--" in column 8 marks a closed row. Open rows get I = -((G-H)*F), where
                ' index+1 turns the zero-based row into the A1 row number. For row 3 with F=10,
                ' G=5 and H=7, the result is -1*((5-7)*10) = 20.
                If Not wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(index, 8).Text.Contains("--") Then
                    wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(index, 8).Value = "=-1*((G" & (index + 1) & "-H" & (index + 1) & ")*F" & (index + 1) & ")"
                    tvals += wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(index, 8).Value
                    wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(index, 11).Value = "'--"
                    ' tcost sums quantity times cost, taken from columns 5 and 6, over open rows
                    ' only.
                    tcost += wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(index, 5).Value * wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(index, 6).Value


                    ' PL is read from the formula's displayed text, so it relies on the formula
                    ' just written being calculated.
                    Dim PL As Double = CType(wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(index, 8).Text, Double)
                    ' The bounds are percentages of CashVal. With CashVal 10000 and HiWarn 5,
                    ' highbnd is 500. A gain above highbnd, or a loss whose size exceeds lowbnd,
                    ' turns the row red. The row is reset to black first so an old red does not
                    ' stay.
                    Dim lowbnd As Double = Math.Abs(My.Settings.CashVal * (My.Settings.LowWarn / 100))
                    Dim highbnd As Double = Math.Abs(My.Settings.CashVal * (My.Settings.HiWarn / 100))
                    wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(index, 0).EntireRow.Font.Color = Colors.Black
                    If PL > 0 Then
                        If PL > highbnd Then
                            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(index, 0).EntireRow.Font.Color = Colors.Red
                        End If
                    Else
                        If Math.Abs(PL) > lowbnd Then
                            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(index, 0).EntireRow.Font.Color = Colors.Red
                        End If
                    End If

                Else
                    ' Closed rows add their column 11 value and are grayed. When column 10 has
                    ' text, column 12 gets a formula such as ="in "&IF(K3="","",K3-A3)&" Day(s)";
                    ' otherwise column 12 is cleared.
                    tvals += wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(index, 11).Value
                    wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(index, 0).EntireRow.Font.Color = Colors.DarkGray
                    If wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(index, 10).Text <> "" Then
                        wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(index, 12).Value = "=""in ""&IF(K" & (index + 1) & "="""","""",K" & (index + 1) & "-A" & (index + 1) & ")&"" Day(s)"""
                    Else
                        wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(index, 12).Value = ""
                    End If
                End If



            Next

            ' This autofits columns 2 through ColumnCount - 2.
            For i = 2 To wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).UsedRange.ColumnCount - 2
                wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(2, i).EntireColumn.AutoFit()

            Next
            ' Row 0 holds the totals. Math.Max keeps the range at I3:I3 or larger when there are
            ' no data rows.
            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(0, 8).Value = "=SUM(I3:I" & (Math.Max(lastrow, 2) + 1) & ")"
            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(0, 11).Value = "=SUM(L3:L" & (Math.Max(lastrow, 2) + 1) & ")"
            ' Available equals cash plus the column L total minus tcost, while asset value leaves
            ' out tcost. With cash 10000, L total 300 and tcost 2000, this gives 8300 available
            ' and 10300 in assets. CDbl throws if the total's text is not numeric.
            My.Settings.TotalAvailable = My.Settings.CashVal + CDbl(wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(0, 11).Text) - tcost
            My.Settings.TotalAssetVals = My.Settings.CashVal + CDbl(wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(0, 11).Text)
            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(0, 13).Value = My.Settings.TotalAvailable

            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(0, 8).EntireColumn.AutoFit()
            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Select()
        Finally
            wbPortfolio.ReleaseLock()
        End Try


        ' Fetching starts only after the portfolio has been filled, and isStartup is cleared at
        ' the same point.
        isStartup = False
        tmrFetchData.Start()
    End Sub

    Private Sub btnNewStock_Click(sender As Object, e As EventArgs) Handles btnNewStock.Click
        If activeTab = "Watchlist" Then
            ' A fresh StockToAdd makes a Nothing xName after the dialog mean no stock was chosen,
            ' so nothing is saved.
            StockToAdd = New StockItem
            ' Refresh paints the wait picture before the modal dialog blocks the form.
            picWait.Visible = True
            Me.Refresh()
            Dim ss = New frmNewStock("N/A")
            ss.ShowDialog()
            If StockToAdd.xName IsNot Nothing Then
                SaveMe()
                GetMyStock()
                GenTicker()
            End If
        End If
        If activeTab = "Portfolio" Then
            tabMain.SelectedTab = MetroSetSetTabPage2
            trrecBuy = True

            Dim ff = New frmTrade("Manual Trade", True)
            ' The cost is the current symbol's last sale rounded to 2 places, set before the trade
            ' dialog opens.
            trrecCost = Math.Round(lstStocks.Find(Function(x) x.xSymbol = currSym).xLastSale, 2)
            ff.ShowDialog()
            ' The trade is added only when trrcContinue is set, but UpdateAssets runs either way.
            If trrcContinue Then
                AddTradeData()
            End If
            UpdateAssets()
        End If
        ' This runs for every tab, after either branch or neither.
        SetWatchlistMatches()
    End Sub


End Class
