Imports RestSharp
Imports SpreadsheetGear
Imports System.Net
Imports System.IO
Imports Skender.Stock.Indicators


''' <summary>
''' The functions below share state with Form1 and with globals declared outside this module, such
''' as currSym, ysMarketState, lstXQ, lstCandles, dtStart, dtEnd and isStockDataReady, and they set
''' Form1's controls directly rather than returning results to a caller.
''' </summary>
Module modYHData
    ''' <summary>
    ''' Holds the most recent result of GetYahooPrices: entry 0 is the price text, entry 1 is the
    ''' change-percent text and the last entry is the bid, ask and day-range line. Both GetYahooData
    ''' overloads overwrite it.
    ''' </summary>
    Public lstQuotePriceData As List(Of String)

    ''' <summary>
    ''' Holds one daily row as read from the downloaded price CSV. The date stays as text and is
    ''' converted only when it is copied into a Quote.
    ''' </summary>
    Public Structure candlehistory
        Dim xClose As Double
        Dim xDate As String
        Dim xHigh As Double
        Dim xLow As Double
        Dim xOpen As Double
        Dim xVolume As Long

    End Structure

    ''' <summary>
    ''' Refreshes the price label and the candle lists for currSym. The buttons are disabled for the
    ''' whole fetch and enabled again only for licensed use. isStockDataReady turns True only after
    ''' every step has succeeded.
    ''' </summary>
    Function GetYahooData() As Task
        ' These controls are switched off first so that no second analysis or fetch can start
        ' while lstXQ and lstCandles are being rebuilt.
        Form1.btnAnalysisTech.Enabled = False
        Form1.btnSelectedStock.Enabled = False
        Form1.MetroSetSetTabPage1.Enabled = False
        Form1.rbpWatch.Enabled = False
        Form1.btnPredict.Enabled = False
        Form1.btnFundamental.Enabled = False

        ' The status timer is stopped here and started again on every way out of the function, so
        ' it does not overwrite lblStat while the fetch is running.
        Form1.tmrStatus.Stop()
        ' With no symbol selected there is nothing to fetch. The status text is cleared and the
        ' buttons are restored under the same licence and tab rules used after a successful fetch.
        If currSym = "" Then
            Form1.lblStat.Text = ""
            If isLicensed = True Then
                Form1.btnAnalysisTech.Enabled = True
                Form1.btnSelectedStock.Enabled = True
                Form1.MetroSetSetTabPage1.Enabled = True
                Form1.rbpWatch.Enabled = True
                Form1.btnPredict.Enabled = True
                Form1.btnFundamental.Enabled = True
                ' On the Analysis tab the watch button and the report stay off even for licensed
                ' use. On the Portfolio tab the report is on and the move buttons are off.
                If Form1.activeTab = "Analysis" Then
                    Form1.rbpWatch.Enabled = False
                    Form1.btnReport.Enabled = False
                End If

                If Form1.activeTab = "Portfolio" Then
                    If isLicensed = True Then
                        Form1.btnReport.Enabled = True
                    End If

                    Form1.rbpWatch.Enabled = isLicensed
                    Form1.btnMoveUp.Enabled = False
                    Form1.btnMoveDown.Enabled = False
                End If


            End If

            Form1.tmrStatus.Start()
            Exit Function
        End If
        ' When input is not ready, the fetch block is skipped and only the status timer is
        ' restarted at the end.
        If (isReadyforInput = True) Then
            Form1.lblStat.Text = "Fetching Data..."
            ' Other code can test this flag. It stays False if anything below throws, because the
            ' catch leaves the function before the flag is set back to True.
            isStockDataReady = False
            Try
                ' Both lists are replaced rather than cleared, so any earlier reference to the old
                ' lists keeps the previous symbol's data.
                lstXQ = New List(Of Skender.Stock.Indicators.Quote)
                lstCandles = New List(Of CandleStick)
                Dim datEnd As Date = DateTime.Now
                ' The range runs from now back by YearsBack whole years. For example, a setting of
                ' 5 gives dtStart five years before dtEnd to the day. Only the globals receive it;
                ' the candle download builds its own dates.
                Dim datStart As Date = datEnd.AddYears(-My.Settings.YearsBack)
                dtStart = datStart
                dtEnd = datEnd
                Dim sym As String = currSym
                ' A caret in the symbol is rewritten as "-P" before it goes into any URL. For
                ' example, "ABC^B" becomes "ABC-PB".
                If sym.Contains("^") Then 'ProcessPrice
                    sym = sym.Replace("^", "-P")
                End If
                ' GetYahooPrices picks the price field by ysMarketState, so the label wording
                ' chosen below matches the field that was actually read.
                lstQuotePriceData = GetYahooPrices(sym)
                If ysMarketState = "Regular" Then
                    Dim mktPr As String = lstQuotePriceData(0)
                    Dim mktPrice As String = ""
                    ' The price text is padded to at least two decimals without going through a
                    ' number. "12.5" becomes "12.50" and "12" becomes "12.00", while "12.345" is
                    ' kept as it is.
                    If mktPr.Contains(".") Then
                        Dim lt1 As String() = mktPr.Split(".")
                        mktPrice = lt1(0) & "."
                        If lt1(1).Length = 1 Then
                            mktPrice = mktPrice & lt1(1) & "0"
                        Else
                            mktPrice = mktPrice & lt1(1)
                        End If
                    Else
                        mktPrice = mktPr & ".00"
                    End If
                    ' The label shows the price, the change percent in brackets and, on a second
                    ' line, the bid, ask and day range. strStockDat keeps the same text for other
                    ' parts of Form1.
                    Form1.lblStockPrice.Text = "Current Market Price: $" & mktPrice & " (" & lstQuotePriceData(1) & ")" & vbCrLf & lstQuotePriceData(2)
                    Form1.strStockDat = "Current Market Price: $" & mktPrice & " (" & lstQuotePriceData(1) & ")" & vbCrLf & lstQuotePriceData(2)
                    If Not Form1.frmml Is Nothing Then Form1.frmml.txtOpen.Text = mktPrice
                Else
                    Dim mktPr As String = lstQuotePriceData(0)
                    Dim mktPrice As String = ""
                    If mktPr.Contains(".") Then
                        Dim lt1 As String() = mktPr.Split(".")
                        mktPrice = lt1(0) & "."
                        If lt1(1).Length = 1 Then
                            mktPrice = mktPrice & lt1(1) & "0"
                        Else
                            mktPrice = mktPrice & lt1(1)
                        End If
                    Else
                        mktPrice = mktPr & ".00"
                    End If
                    ' Pre-market and after-hours prices get their own wording. With any other
                    ' state the label keeps its previous text, but the price still goes to the
                    ' prediction form.
                    If ysMarketState = "Pre" Then
                        Form1.lblStockPrice.Text = "Pre-Market Price: $" & mktPrice & " (" & lstQuotePriceData(1) & ")" & vbCrLf & lstQuotePriceData(2)
                        Form1.strStockDat = "Pre-Market Price: $" & mktPrice & " (" & lstQuotePriceData(1) & ")" & vbCrLf & lstQuotePriceData(2)
                    End If

                    ' "Closed" uses the same post-market wording, because GetYahooPrices reads the
                    ' post-market field for both states.
                    If ysMarketState = "Post" Or ysMarketState = "Closed" Then
                        Form1.lblStockPrice.Text = "Post-Market Price: $" & mktPrice & " (" & lstQuotePriceData(1) & ")" & vbCrLf & lstQuotePriceData(2)
                        Form1.strStockDat = "Post-Market Price: $" & mktPrice & " (" & lstQuotePriceData(1) & ")" & vbCrLf & lstQuotePriceData(2)
                    End If

                    If Not Form1.frmml Is Nothing Then Form1.frmml.txtOpen.Text = mktPrice
                End If
                Form1.picUpDown.Visible = True
                ' The colour and arrow follow the sign in the change text. For example, "-1.25%"
                ' is red with the down image, and any text without a dash is green.
                If lstQuotePriceData(1).Contains("-") Then
                    Form1.lblStockPrice.ForeColor = Color.Red
                    Form1.picUpDown.Image = My.Resources.bigsub2
                Else
                    Form1.lblStockPrice.ForeColor = Color.Green
                    Form1.picUpDown.Image = My.Resources.bigadd2
                End If

                ' This check runs after the sign test, so an exact "0.00%" overrides the green and
                ' shows black with the equal image.
                If lstQuotePriceData(1) = "0.00%" Then
                    Form1.lblStockPrice.ForeColor = Color.Black
                    Form1.picUpDown.Image = My.Resources.bigeq

                End If
                ' The same candle rows feed two lists. lstXQ receives only rows with a positive
                ' close, for the indicator library, and lstCandles receives every row.
                Dim regFigs As List(Of candlehistory) = GetTiingoCandles(sym)
                Dim avg As Double = 0
                Dim indx As Integer = 0
                For Each xitm In regFigs
                    ' Rows whose close is zero or negative are left out of the indicator quotes
                    ' but still count toward the average and the candle list below.
                    If xitm.xClose > 0 Then
                        Dim qqu As New Skender.Stock.Indicators.Quote
                        qqu.Close = xitm.xClose
                        qqu.Date = xitm.xDate
                        qqu.High = xitm.xHigh
                        qqu.Low = xitm.xLow
                        qqu.Open = xitm.xOpen
                        qqu.Volume = xitm.xVolume
                        lstXQ.Add(qqu)
                    End If
                    ' Each close is rounded to cents before it is summed. The divisor is the full
                    ' row count, including the rows skipped above.
                    avg = avg + Math.Round(xitm.xClose, 2)
                    Dim js As New CandleStick
                    ' indx is raised only at the end of the loop, so the first candle gets xid -1,
                    ' the second gets 0, and so on.
                    js.xid = indx - 1
                    js.xDate = xitm.xDate
                    js.xHigh = xitm.xHigh
                    js.xLow = xitm.xLow
                    js.xOpen = xitm.xOpen
                    js.xClose = xitm.xClose
                    js.xVol = xitm.xVolume
                    lstCandles.Add(js)
                    indx = indx + 1
                Next
                ' For example, closes of 10.10, 12.30 and 0 sum to 22.40 over three rows, giving
                ' 7.47.
                StockAveragePrice = Math.Round(avg / indx, 2)
            Catch ex As Exception
                ' A download that fails (a symbol the quote service does not know, or the network)
                ' ends the fetch, as told in the status line, with the watchlist usable again; the
                ' next fetch tries anew.
                Form1.lblStat.Text = "Could not connect to online data..."
                Form1.btnAnalysisTech.Enabled = True
                Form1.btnSelectedStock.Enabled = True
                Form1.MetroSetSetTabPage1.Enabled = True
                ' Unlike the success path, this restores the buttons without checking the licence.
                Form1.rbpWatch.Enabled = Form1.activeTab <> "Analysis"
                Form1.btnPredict.Enabled = True
                Form1.btnFundamental.Enabled = True
                Form1.tmrStatus.Start()
                Exit Function
            End Try

            ' Reached only after the price and candle steps both finished without throwing.
            isStockDataReady = True
            Form1.lblStat.Text = ""
            If isLicensed = True Then
                Form1.btnAnalysisTech.Enabled = True
                Form1.btnSelectedStock.Enabled = True
                Form1.MetroSetSetTabPage1.Enabled = True
                Form1.rbpWatch.Enabled = True
                Form1.btnPredict.Enabled = True
                Form1.btnFundamental.Enabled = True
                If Form1.activeTab = "Analysis" Then
                    Form1.rbpWatch.Enabled = False
                    Form1.btnReport.Enabled = False
                End If

                If Form1.activeTab = "Portfolio" Then
                    If isLicensed = True Then
                        Form1.btnReport.Enabled = True
                    End If

                    Form1.rbpWatch.Enabled = isLicensed
                    Form1.btnMoveUp.Enabled = False
                    Form1.btnMoveDown.Enabled = False
                End If

                ' Open child windows are refreshed from the new lstXQ. Closed windows (Nothing)
                ' are skipped.
                If Not Form1.frmTechIndicators Is Nothing Then
                    Form1.DoIndicators()

                End If

                ' Renew is called after lstXQ and the frmml price box have both been updated
                ' above.
                If Not Form1.frmml Is Nothing Then
                    Form1.frmml.Renew()

                End If

            End If

        End If
        ' Runs on the success path and when the fetch block was skipped. The empty-symbol and
        ' error exits start the timer themselves.
        Form1.tmrStatus.Start()
    End Function

    ''' <summary>
    ''' Saves the quote page for strSym as a CSV file and opens it. It returns False before any
    ''' network access when the symbol cannot be used as a file name.
    ''' </summary>
    Function GetCandlesfromMacroTrends(strSym As String)
        ' Rejecting invalid file-name characters keeps strSym usable both as the saved file's name
        ' and, after escaping, as one URL path segment.
        If String.IsNullOrEmpty(strSym) OrElse strSym.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0 Then
            Return False
        End If
        ' EscapeDataString encodes characters such as "^" or "/" so that the symbol cannot change
        ' the URL's path.
        Dim url As String = "https://www.wsj.com/market-data/quotes/" & Uri.EscapeDataString(strSym)
        Dim fln As String = strSym & ".csv"
        ' This second check ensures the name has no directory part, so the file is always written
        ' directly in the current working directory.
        If Path.GetFileName(fln) <> fln Then
            Return False
        End If
        ' A relative file name is resolved against the current directory, not the application
        ' folder. A download error throws out of the function.
        Using downloader As New WebClient()
            downloader.DownloadFile(url, fln)                'download the file
        End Using

        ' The saved file is passed to Process.Start, which opens it with whatever the system
        ' associates with .csv files.
        Process.Start(fln)

        Return True


    End Function

    ''' <summary>
    ''' Puts only the formatted price of strSym into txtb, using the same two-decimal padding as
    ''' GetYahooData. It also replaces the shared lstQuotePriceData, dtStart and dtEnd, and returns
    ''' True when no error escapes.
    ''' </summary>
    Function GetYahooData(strSym As String, txtb As TextBox)
        Form1.tmrStatus.Stop()
        Try
            Dim datEnd As Date = DateTime.Now
            Dim datStart As Date = datEnd.AddYears(-My.Settings.YearsBack)
            dtStart = datStart
            dtEnd = datEnd
            Dim sym As String = strSym
            If sym.Contains("^") Then 'ProcessPrice
                sym = sym.Replace("^", "-P")
            End If

            ' There is no Catch here, so a failed download passes up to the caller after the
            ' Finally has restarted the timer.
            lstQuotePriceData = GetYahooPrices(sym)
            If ysMarketState = "Regular" Then 'Market is open
                Dim mktPr As String = lstQuotePriceData(0)
                Dim mktPrice As String = ""
                If mktPr.Contains(".") Then
                    Dim lt1 As String() = mktPr.Split(".")
                    mktPrice = lt1(0) & "."
                    If lt1(1).Length = 1 Then
                        mktPrice = mktPrice & lt1(1) & "0"
                    Else
                        mktPrice = mktPrice & lt1(1)
                    End If
                Else
                    mktPrice = mktPr & ".00"
                End If
                txtb.Text = mktPrice
            Else 'Market is closed
                Dim mktPr As String = lstQuotePriceData(0)
                Dim mktPrice As String = ""
                If mktPr.Contains(".") Then
                    Dim lt1 As String() = mktPr.Split(".")
                    mktPrice = lt1(0) & "."
                    If lt1(1).Length = 1 Then
                        mktPrice = mktPrice & lt1(1) & "0"
                    Else
                        mktPrice = mktPrice & lt1(1)
                    End If
                Else
                    mktPrice = mktPr & ".00"
                End If
                If ysMarketState = "Pre" Then 'Premarket Price
                    txtb.Text = mktPrice

                End If
                ' With any market state outside the four handled here, txtb keeps its previous
                ' text.
                If ysMarketState = "Post" Or ysMarketState = "Closed" Then 'Postmarket Price
                    txtb.Text = mktPrice

                End If

            End If


        Finally
            ' The status timer runs again when the price download fails too.
            Form1.tmrStatus.Start()
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Refreshes one portfolio row, k, per call, then either restarts tmrGetAllCurr for the next
    ''' row or finishes the pass. When TPSLCheck is set, it also closes the row's trade if the price
    ''' has crossed the target or stop noted in column 13.
    ''' </summary>
    Function GetYahooDataWBPortfolio(ByVal k As Integer, ByVal ittl As Integer) As Task
        Form1.tmrStatus.Stop()
        ' The workbook lock is held across every read and write of the sheet below, and each path
        ' out of the function releases it exactly once.
        Form1.wbPortfolio.GetLock()
        Dim cc As IRange = Form1.wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells
        Dim sym As String

        ' The total shown is ittl minus 2, as the caller passes it.
        Form1.lblStat.Text = "Fetching Data... " & k & " / " & (ittl - 2)
        Dim rowttl As Integer = Form1.wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).UsedRange.RowCount
        ' Column 1 holds the symbol and column 0 holds the trade date.
        sym = cc(k, 1).Text
        If sym.Contains("^") Then
            sym = sym.Replace("^", "-P")
        End If
        ' A blank symbol leaves before the Try, so the Finally below does not run. This branch
        ' therefore releases the lock, advances the row counter and restarts the timers itself.
        If sym = "" Then
            Form1.wbPortfolio.ReleaseLock()
            ' tmrGetAllI counts rows across timer ticks. The pass ends once it reaches the used
            ' row count of the sheet.
            Form1.tmrGetAllI = Form1.tmrGetAllI + 1
            If Form1.tmrGetAllI < rowttl Then
                Form1.tmrGetAllCurr.Start()

            Else
                Form1.lblStat.Text = "Done!"
                Form1.wbPortfolio.Enabled = True
                Form1.UpdateAssets()
                TPSLCheck = False
                If Form1.btnAlarm.Checked = True Then Form1.tmrAlarm.Start()

            End If
            Form1.tmrStatus.Start()
            Exit Function
        End If


        Try
            ' Only entry 0, the price text, is stored. The change and bid/ask entries are
            ' discarded.
            cc(k, 7).Value = GetYahooPrices(sym)(0)  'Put Prices on column H

            Try
                Dim sf As StockItem
                ' The listing knows the symbol as written in the sheet, caret and all; a symbol
                ' it does not list finds an empty item, which is not added.
                sf = lstStocks.Find(Function(x) x.xSymbol = cc(k, 1).Text)
                If sf.xName IsNot Nothing Then
                    lstStocks.Remove(sf)
                    ' The item is removed and added again with the new last sale, so it ends up at
                    ' the end of lstStocks.
                    sf.xLastSale = cc(k, 7).Text
                    lstStocks.Add(sf)
                End If

            Catch ex As Exception

            End Try

            ' Row 0 of column 7 stands for the whole column, which is widened to fit the new
            ' prices.
            cc(0, 7).EntireColumn.AutoFit()


            ' TPSLCheck is cleared at the end of each pass, so the trade checks run only during a
            ' pass that was started with it set.
            If TPSLCheck = True Then
                Dim datEnd As Date = DateTime.Now
                ' The trade date must be in yyyy-MM-dd form. Any other text throws, and the outer
                ' Catch then shows the error for this row.
                Dim ltradedat As Date = DateTime.ParseExact(cc(k, 0).Text, "yyyy-MM-dd", Globalization.DateTimeFormatInfo.InvariantInfo)
                ' Formatting now as a date and parsing it back drops the time of day, so the
                ' comparison below is between whole days.
                Dim tdy As Date = DateTime.ParseExact(datEnd.ToString("yyyy-MM-dd", Globalization.DateTimeFormatInfo.InvariantInfo), "yyyy-MM-dd", Globalization.DateTimeFormatInfo.InvariantInfo)

                ' The candles are only used for their last row's high and low. lstXQ is replaced,
                ' so it now holds this row's symbol rather than the selected stock.
                Dim rgi As List(Of candlehistory) = GetTiingoCandles(sym)
                lstXQ = New List(Of Skender.Stock.Indicators.Quote)
                For Each xitm In rgi
                    If xitm.xClose > 0 Then
                        Dim qqu As New Skender.Stock.Indicators.Quote
                        qqu.Close = xitm.xClose
                        qqu.Date = xitm.xDate
                        qqu.High = xitm.xHigh
                        qqu.Low = xitm.xLow
                        qqu.Open = xitm.xOpen
                        qqu.Volume = xitm.xVolume
                        lstXQ.Add(qqu)
                    End If
                Next
                ' The note carries " - TP: x | SL: y" after its own text, which may hold a dash too.
                If cc(k, 13).Text.Contains("- TP:") Then
                    ' For example, "note - TP: 110 | SL: 95" splits into "note " and " 110 | SL:
                    ' 95". The bar then separates the target from the stop.
                    Dim sItem1 As String() = cc(k, 13).Text.Split({"- TP:"}, StringSplitOptions.None)
                    Dim sItem2 As String() = sItem1(1).Split("|")

                    ' Spaces and labels are removed, leaving "110" and "95", which are converted
                    ' and rounded to cents.
                    Dim ltg As String = sItem2(0).Replace(" ", "").Replace("TP:", "")
                    Dim slt As String = sItem2(1).Replace(" ", "").Replace("SL:", "")
                    Dim tprof As Double = Math.Round(CDbl(ltg), 2)
                    Dim slos As Double = Math.Round(CDbl(slt), 2)
                    ' The price just written to column 7 is read back as text and converted to a
                    ' Double.
                    Dim crtPr As Double = cc(k, 7).Text 'current price


                    ' The checks run in order: current price against target, current price against
                    ' stop, then the last candle's high and low. isClosed makes sure only the
                    ' first check that matches closes the trade.
                    Dim isClosed As Boolean = False
                    ' For example, a target of 110 with a current price of 111 closes the trade as
                    ' a profit (True). The stop check then sees isClosed and does nothing.
                    If tprof <= crtPr Then
                        isClosed = True
                        Form1.AutoCloseTrade(k, tprof, slos, crtPr, True, "Current Price (" & crtPr & ") >= Target Price (" & tprof & ")")
                    End If

                    ' With a target of 110, a stop of 95 and a price of 94, only this check
                    ' matches, and the trade is closed as a loss (False).
                    If slos >= crtPr Then
                        If isClosed = False Then
                            isClosed = True
                            Form1.AutoCloseTrade(k, tprof, slos, crtPr, False, "Current Price (" & crtPr & ") <= Stop Loss (" & slos & ")")
                        End If

                    End If

                    If ltradedat <> tdy Then 'If the trade was initiated today, you cannot reason on it because it has not been established.
                        ' If the price sits between the stop and the target, the last daily candle
                        ' can still close the trade. For example, with a target of 110, a high of
                        ' 111 counts as reaching it.
                        If tprof <= lstXQ(lstXQ.Count - 1).High Then
                            If isClosed = False Then
                                isClosed = True
                                Form1.AutoCloseTrade(k, tprof, slos, crtPr, True, "Stock High (" & Math.Round(lstXQ(lstXQ.Count - 1).High, 2) & ") >= Target Price: $" & tprof)

                            End If
                        End If
                        ' The low is checked only after the high, so a candle that spans both the
                        ' target and the stop is closed as a profit.
                        If slos >= lstXQ(lstXQ.Count - 1).Low Then
                            If isClosed = False Then
                                Form1.AutoCloseTrade(k, tprof, slos, crtPr, False, "Stock Low (" & Math.Round(lstXQ(lstXQ.Count - 1).Low, 2) & ") <= Stop Loss: $" & slos)

                            End If
                        End If
                    End If


                End If

            End If

        Catch ex As Exception
            ' A failed download is told, and the refresh goes on: an error out of the timer's tick
            ' would stop the timer for good.
            MetroSet_UI.Forms.MetroSetMessageBox.Show(Form1, "Could not retrieve the price of " & sym & ": " & ex.Message, "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' A failed download still releases the sheet and moves on to the next row.
            Form1.wbPortfolio.ReleaseLock()
            ' The same continuation as the blank-symbol branch: either the next row is scheduled,
            ' or the pass ends by re-enabling the sheet, updating assets, clearing TPSLCheck and
            ' restarting the alarm when it is checked.
            Form1.tmrGetAllI = Form1.tmrGetAllI + 1
            If Form1.tmrGetAllI < rowttl Then
                Form1.tmrGetAllCurr.Start()

            Else
                Form1.lblStat.Text = "Done!"
                Form1.wbPortfolio.Enabled = True
                Form1.UpdateAssets()
                TPSLCheck = False
                If Form1.btnAlarm.Checked = True Then Form1.tmrAlarm.Start()

            End If
            Form1.tmrStatus.Start()
        End Try
    End Function

    ''' <summary>
    ''' Downloads the quote page for xsym and cuts values out of the raw text by searching for
    ''' markers. It returns the price and the change percent for the current ysMarketState, followed
    ''' by the bid/ask/day-range line as the last entry. With any other market state, only that last
    ''' entry is returned.
    ''' </summary>
    Function GetYahooPrices(xsym As String) As List(Of String)
        Dim ltradPrice As New List(Of String)
        Dim webClient As New System.Net.WebClient
        ' The download is not inside the Try, so a network error or an unknown symbol throws to
        ' the caller.
        Dim strResult As String = webClient.DownloadString("https://finance.yahoo.com/quote/" & xsym)
        ' If any marker below is missing, the line keeps whatever parts were built before the
        ' failure, or this text when nothing was found.
        Dim bidAskDayRange As String = "Could not retrieve"
        Try
            ' Replacing the marker with a backtick and splitting on it leaves the text after the
            ' first match in element 1. Cutting that at "<" and removing ">" leaves the text of
            ' that element.
            Dim lt1 As String = strResult.Replace("data-reactid=""" & 108 & """", "`")
            Dim lt2 As String() = lt1.Split("`")
            Dim lt3 As String() = lt2(1).Split("<")
            Dim availBid As String = lt3(0).Replace(">", "")
            bidAskDayRange = "Bid: " & availBid
            Dim lt4 As String = strResult.Replace("data-reactid=""" & 113 & """", "`")
            Dim lt5 As String() = lt4.Split("`")
            Dim lt6 As String() = lt5(1).Split("<")
            Dim availAsk As String = lt6(0).Replace(">", "")
            bidAskDayRange = bidAskDayRange & " | Ask: " & availAsk
            Dim lt7 As String = strResult.Replace("data-reactid=""" & 117 & """", "`")
            Dim lt8 As String() = lt7.Split("`")
            Dim lt9 As String() = lt8(1).Split("<")
            Dim availDayRange As String = lt9(0).Replace(">", "")
            bidAskDayRange = bidAskDayRange & " | Day Range: " & availDayRange
        Catch ex As Exception

        End Try
        ' The pre-market price is used when it is present. When its field is empty, ":{}", the
        ' code falls back to the post-market price and then to the regular price.
        If ysMarketState = "Pre" Then 'Market is not open, get pre-market prices. 
            Dim cont14 As String = strResult.Replace("preMarketPrice", "`")
            Dim cont15 As String() = cont14.Split("`")
            ' For example, text after the marker such as ":{"raw":12.5,..." is cut at the first
            ' comma, and removing the quotes and ":{raw:" leaves "12.5".
            Dim cont16 As String() = cont15(1).Split(",")
            Dim cont17 As String = cont16(0).Replace("""", "")
            cont17 = cont17.Replace(":{raw:", "")

            ' An empty pre-market field leaves ":{}" in the cut text, which is how the missing
            ' value is detected.
            If cont17.Contains(":{}") Then
                Dim cont19 As String = strResult.Replace("postMarketPrice", "`")
                Dim cont20 As String() = cont19.Split("`")
                Dim cont22 As String() = cont20(1).Split(",")
                Dim cont21 As String = cont22(0).Replace("""", "")
                cont21 = cont21.Replace(":{raw:", "")
                If cont21.Contains(":{}") Then
                    ' The regular price is searched for only after the first "postMarketPrice", so
                    ' the first match of the regular field before that point is skipped.
                    Dim cont23 As String = strResult.Replace("postMarketPrice", "`")
                    Dim cont24 As String() = cont23.Split("`")
                    Dim cont25 As String = cont24(1).Replace("regularMarketPrice", "`")
                    Dim cont26 As String() = cont25.Split("`")
                    Dim cont28 As String() = cont26(1).Split(",")
                    Dim cont27 As String = cont28(0).Replace("""", "")
                    cont27 = cont27.Replace(":{raw:", "")

                    ' The percent is cut at the first "r" after its marker. The second
                    ' comma-separated piece of the next part is then cleaned of quotes, "fmt:" and
                    ' "}".
                    Dim cont29 As String = strResult.Replace("postMarketChangePercent", "`")
                    Dim cont30 As String() = cont29.Split("`")
                    Dim cont31 As String() = cont30(1).Split("r")
                    Dim cont32 As String() = cont31(1).Split(",")
                    Dim cont33 As String = cont32(1).Replace("""", "")
                    cont33 = cont33.Replace("fmt:", "")
                    cont33 = cont33.Replace("}", "")


                    ltradPrice.Add(cont27)
                    ltradPrice.Add(cont33)

                Else
                    ' The change percent is read from its own marker. The second comma-separated
                    ' piece holds the formatted text, which is cleaned as in the branches above.
                    Dim cont29 As String = strResult.Replace("postMarketChangePercent", "`")
                    Dim cont30 As String() = cont29.Split("`")
                    Dim cont32 As String() = cont30(1).Split(",")
                    Dim cont33 As String = cont32(1).Replace("""", "")
                    cont33 = cont33.Replace("fmt:", "")
                    cont33 = cont33.Replace("}", "")

                    ltradPrice.Add(cont21)
                    ltradPrice.Add(cont33)

                End If


            Else
                ' The percent comes from the second comma-separated piece after the marker, with
                ' quotes, "fmt:" and braces removed.
                Dim cont30 As String = strResult.Replace("preMarketChangePercent", "`")
                Dim cont31 As String() = cont30.Split("`")
                Dim cont32 As String() = cont31(1).Split(",")
                Dim cont33 As String = cont32(1).Replace("""", "")
                cont33 = cont33.Replace("fmt:", "")
                cont33 = cont33.Replace("}", "")

                ltradPrice.Add(cont17)
                ltradPrice.Add(cont33)

            End If
        End If

        ' When the post-market field is empty, the regular price found after it is used, together
        ' with a percent read as in the pre-market fallback.
        If ysMarketState = "Post" Or ysMarketState = "Closed" Then 'Market is not open. Get post market prices after close at 4pm.
            Dim cont5 As String = strResult.Replace("postMarketPrice", "`")
            Dim cont6 As String() = cont5.Split("`")
            Dim cont7 As String() = cont6(1).Split(",")
            Dim cont8 As String = cont7(0).Replace("""", "")
            cont8 = cont8.Replace(":{raw:", "")


            ' The same empty-field test as the pre-market branch, here on the post-market value.
            If cont8.Contains(":{}") Then
                Dim cont10 As String = strResult.Replace("postMarketPrice", "`")
                Dim cont11 As String() = cont10.Split("`")
                Dim cont12 As String = cont11(1).Replace("regularMarketPrice", "`")
                Dim cont13 As String() = cont12.Split("`")
                Dim cont14 As String() = cont13(1).Split(",")
                Dim cont15 As String = cont14(0).Replace("""", "")
                cont15 = cont15.Replace(":{raw:", "")

                Dim cont16 As String = strResult.Replace("postMarketChangePercent", "`")
                Dim cont17 As String() = cont16.Split("`")
                Dim cont18 As String() = cont17(1).Split("r")
                Dim cont19 As String() = cont18(1).Split(",")
                Dim cont20 As String = cont19(1).Replace("""", "")
                cont20 = cont20.Replace("fmt:", "")
                cont20 = cont20.Replace("}", "")


                ltradPrice.Add(cont15)
                ltradPrice.Add(cont20)

            Else
                Dim cont16 As String = strResult.Replace("postMarketChangePercent", "`")
                Dim cont17 As String() = cont16.Split("`")
                Dim cont18 As String() = cont17(1).Split(",")
                Dim cont19 As String = cont18(1).Replace("""", "")
                cont19 = cont19.Replace("fmt:", "")
                cont19 = cont19.Replace("}", "")

                ltradPrice.Add(cont8)
                ltradPrice.Add(cont19)

            End If
        End If

        ' During regular hours both values are read from the text after the first
        ' "postMarketPrice".
        If ysMarketState = "Regular" Then
            Dim cont5 As String = strResult.Replace("postMarketPrice", "`")
            Dim cont7 As String() = cont5.Split("`")
            Dim cont8 As String = cont7(1).Replace("regularMarketPrice", "`")
            Dim cont11 As String() = cont8.Split("`")
            Dim cont12 As String() = cont11(1).Split(",")
            Dim cont13 As String = cont12(0).Replace("""", "")
            cont13 = cont13.Replace(":{raw:", "")


            ' A different separator character is used here, but the cut works the same way as the
            ' backtick.
            Dim cont3 As String = strResult.Replace("postMarketPrice", "²")
            Dim cont4 As String() = cont3.Split("²")
            Dim cont14 As String = cont4(1).Replace("regularMarketChangePercent", "`")
            Dim cont15 As String() = cont14.Split("`")
            Dim cont16 As String() = cont15(1).Split(",")
            Dim cont17 As String = cont16(1).Replace("""", "")
            cont17 = cont17.Replace("fmt:", "")
            cont17 = cont17.Replace("}", "")


            ltradPrice.Add(cont13)
            ltradPrice.Add(cont17)


        End If
        ' Added last in every state, so callers find it at index 2 when a price and a percent were
        ' found.
        ltradPrice.Add(bidAskDayRange)

        Return ltradPrice
    End Function

    ''' <summary>
    ''' Replaces the three exchange ticker lists under stocks in the application folder and returns
    ''' True once all three have downloaded.
    ''' </summary>
    Function DownloadTickers() As Boolean

        Dim nasdaq As String = "https://downloads.example/mipro/tickers/nasdaq.csv"
        Dim nyse As String = "https://downloads.example/mipro/tickers/nyse.csv"
        Dim amex As String = "https://downloads.example/mipro/tickers/amex.csv"
        Dim fln1 As String = Application.StartupPath & "\stocks\nasdaq.csv"
        Dim fln2 As String = Application.StartupPath & "\stocks\nyse.csv"
        Dim fln3 As String = Application.StartupPath & "\stocks\amex.csv"

        ' Old copies are deleted before anything is downloaded. A failed download throws out of
        ' the method after they are gone, and the lists after the failing one are not fetched.
        If My.Computer.FileSystem.FileExists(fln1) Then
            My.Computer.FileSystem.DeleteFile(fln1, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)

        End If

        If My.Computer.FileSystem.FileExists(fln2) Then
            My.Computer.FileSystem.DeleteFile(fln2, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)

        End If

        If My.Computer.FileSystem.FileExists(fln3) Then
            My.Computer.FileSystem.DeleteFile(fln3, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)

        End If

        ' One WebClient fetches the lists in sequence, and each call blocks until its file is
        ' written.
        Using downloader As New WebClient()
            downloader.DownloadFile(nasdaq, fln1)                'download the file
            downloader.DownloadFile(nyse, fln2)                'download the file
            downloader.DownloadFile(amex, fln3)                'download the file

        End Using

        Return True
    End Function

    ''' <summary>
    ''' Downloads daily prices for strSym as CSV into stocks\quotes and reads them back as a list in
    ''' file order. YearsBack is forced to 10 while the prediction form is open.
    ''' </summary>
    Function GetTiingoCandles(strSym As String) As List(Of candlehistory)
        ' The setting is saved and restored around the request. Other code reading YearsBack
        ' during the call sees 10.
        Dim yrsback1 As Integer = My.Settings.YearsBack
        If Not Form1.frmml Is Nothing Then
            My.Settings.YearsBack = 10
            My.Settings.Save()

        End If
        Try
            Dim ltrend As New List(Of candlehistory)
            Dim yr1 As String = Date.Now.Year
            Dim mt1 As String = Date.Now.Month
            Dim dy1 As String = Date.Now.Day
            Dim yrto As String = yr1 & "-"
            ' The year is the string yr1 minus an integer, which converts to a number. For
            ' example, with YearsBack 10 the start year is ten below the current year, with the
            ' same month and day.
            Dim yrfrm As String = yr1 - My.Settings.YearsBack & "-"
            ' Month and day are zero-padded to two digits, so month 3 becomes "03" and day 7
            ' becomes "07", giving yyyy-MM-dd.
            If mt1 < 10 Then
                yrto = yrto & "0" & mt1 & "-"
                yrfrm = yrfrm & "0" & mt1 & "-"

            Else
                yrto = yrto & mt1 & "-"
                yrfrm = yrfrm & mt1 & "-"

            End If
            If dy1 < 10 Then
                yrto = yrto & "0" & dy1
                yrfrm = yrfrm & "0" & dy1

            Else
                yrto = yrto & dy1
                yrfrm = yrfrm & dy1

            End If

            ' The symbol is placed in the path without escaping. The request asks for daily rows
            ' in CSV form between the two dates.
            Dim tiingoURL As String = "https://api.tiingo.com/tiingo/daily/" & strSym & "/prices?startDate=" & yrfrm & "&endDate=" & yrto & "&format=csv&resampleFreq=daily&token=YOUR_TIINGO_TOKEN"
            ' Any earlier file for the symbol is deleted first, so the read below sees only the
            ' new download.
            Dim fln As String = Application.StartupPath & "\stocks\quotes\" & strSym & ".csv"
            If My.Computer.FileSystem.FileExists(fln) Then
                My.Computer.FileSystem.DeleteFile(fln, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)

            End If
            Using downloader As New WebClient()
                downloader.DownloadFile(tiingoURL, fln)                'download the file

            End Using
            ' The CSV is opened with the current culture, so numbers and dates are parsed the way
            ' the user's locale writes them.
            Dim newwb As IWorkbook = SpreadsheetGear.Factory.GetWorkbook(fln, Globalization.CultureInfo.CurrentCulture)
            Dim wws As IRange = newwb.Worksheets(0).Cells
            Dim wwu As IRange = newwb.Worksheets(0).UsedRange
            ' With a header only, wwr is 0, the loop does not run and an empty list is returned.
            Dim wwr As Integer = wwu.RowCount - 1
            Dim prces As candlehistory
            ' Row 0 is the header, so the prices start at row 1.
            For i = 1 To wwr
                prces = New candlehistory
                prces.xDate = wws(i, 0).Text

                ' Fixed column positions are used: 0 for the date, 6 close, 7 high, 8 low, 9 open
                ' and 10 volume. The text is converted to the numeric fields implicitly.
                prces.xOpen = wws(i, 9).Text
                prces.xClose = wws(i, 6).Text
                prces.xHigh = wws(i, 7).Text
                prces.xLow = wws(i, 8).Text
                prces.xVolume = wws(i, 10).Text
                ltrend.Add(prces)
            Next

            Return ltrend
        Finally
            ' The years-back setting is put back even when the download or the read fails.
            My.Settings.YearsBack = yrsback1
            My.Settings.Save()
        End Try
    End Function

    ''' <summary>
    ''' The alarm repeats until StopBackgroundSound is called, and this call returns at once.
    ''' </summary>
    Sub PlayLoopingBackgroundSoundResource()
        My.Computer.Audio.Play(My.Resources.Alarm,
            AudioPlayMode.BackgroundLoop)

    End Sub

    ''' <summary>
    ''' Plays the alarm once without blocking the caller.
    ''' </summary>
    Sub PlayBackgroundSoundResource()
        My.Computer.Audio.Play(My.Resources.Alarm,
            AudioPlayMode.Background)

    End Sub


    ''' <summary>
    ''' Stops whichever background sound the two subs above started.
    ''' </summary>
    Sub StopBackgroundSound()
        My.Computer.Audio.Stop()
    End Sub

    ''' <summary>
    ''' Sends one request with the given method to curluri and returns the response body as text,
    ''' without checking the status code.
    ''' </summary>
    Function CurlyPost(postorget As Method, curluri As String) As String
        Dim client As New RestClient(curluri)
        Dim request As New RestRequest(postorget)
        Dim response As IRestResponse = client.Execute(request)
        Dim x As Object = response.Content

        Return x

    End Function


    ''' <summary>
    ''' Holds one top-of-book quote: bid and ask prices with their sizes, plus the last sale price
    ''' and volume.
    ''' </summary>
    Public Structure CurrShareDat
        Dim xbidPrice As Double
        Dim xbidSize As Integer
        Dim xaskPrice As Double
        Dim xaskSize As Integer
        Dim xlastSalePrice As Double
        Dim xlastSaleVol As Integer

    End Structure

    ''' <summary>
    ''' Reads bid, ask and last-sale figures for sym from the quote service by plain string cutting
    ''' rather than JSON parsing. The symbol is sent in lower case.
    ''' </summary>
    Function GetIEXDat(sym As String) As CurrShareDat
        Dim jsDoc As String = CurlyPost(Method.Get, "https://cloud.iexapis.com/stable/tops?token=YOUR_IEX_TOKEN&symbols=" & sym.ToLower)
        ' With all brackets and braces removed, the body becomes a flat list of "key":value pairs
        ' separated by commas.
        jsDoc = jsDoc.Replace("[", "")
        jsDoc = jsDoc.Replace("]", "")
        jsDoc = jsDoc.Replace("{", "")
        jsDoc = jsDoc.Replace("}", "")

        ' The fields are taken by position, so they depend on the order and count of keys in the
        ' response. An empty array leaves too few pieces, and the indexing throws.
        Dim lt1 As String() = jsDoc.Split(",")
        Dim str_bidPrice As String = lt1(3)
        Dim str_bidSize As String = lt1(4)
        Dim str_askPrice As String = lt1(5)
        Dim str_askSize As String = lt1(6)
        Dim str_LastSale As String = lt1(8)
        Dim str_lastSaleVol As String = lt1(11)

        ' For example, "bidPrice":12.5 becomes bidPrice:12.5 once the quotes are removed, and then
        ' 12.5 once the key is removed.
        str_bidPrice = str_bidPrice.Replace("""", "")
        str_bidPrice = str_bidPrice.Replace("bidPrice:", "")
        str_bidSize = str_bidSize.Replace("""", "")
        str_bidSize = str_bidSize.Replace("bidSize:", "")
        str_askPrice = str_askPrice.Replace("""", "")
        str_askPrice = str_askPrice.Replace("askPrice:", "")
        str_askSize = str_askSize.Replace("""", "")
        str_askSize = str_askSize.Replace("askSize:", "")
        str_LastSale = str_LastSale.Replace("""", "")
        str_LastSale = str_LastSale.Replace("lastSalePrice:", "")
        str_lastSaleVol = str_lastSaleVol.Replace("""", "")
        str_lastSaleVol = str_lastSaleVol.Replace("volume:", "")

        Dim lti As New CurrShareDat
        ' Each cleaned string is converted implicitly to the field's type. Text that is not a
        ' number throws here.
        lti.xbidPrice = str_bidPrice
        lti.xbidSize = str_bidSize
        lti.xaskPrice = str_askPrice
        lti.xaskSize = str_askSize
        lti.xlastSalePrice = str_LastSale
        lti.xlastSaleVol = str_lastSaleVol

        Return lti
    End Function

    ''' <summary>
    ''' Disposes the controls a panel holds, with the fonts they were given, before the panel is
    ''' filled anew, so that no window handles or fonts of the items shown before are left.
    ''' </summary>
    Sub DisposeControls(panel As Control)
        ' ToList takes a snapshot first, because disposing a control removes it from
        ' panel.Controls while the loop is still walking it.
        For Each item As Control In panel.Controls.Cast(Of Control)().ToList()
            Dim itemFont As Font = item.Font
            item.Dispose()
            ' The font is read before Dispose. A font that is the panel's own is kept, because the
            ' panel still uses it.
            If itemFont IsNot panel.Font Then itemFont.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Brings forward the window matching each selected row in lvWindows. Image indexes 0 to 4
    ''' stand for frmS, frmTechIndicators, frmHistorical, frmml and frmTDView.
    ''' </summary>
    Sub BringWindowBack()
        For Each itm As ListViewItem In Form1.lvWindows.SelectedItems
            If itm.ImageIndex = 0 Then
                ' A window that is Nothing or already closed throws here, and the error is
                ' ignored. The row is deselected in either case.
                Try
                    Form1.frmS.BringToFront()
                Catch ex As Exception

                End Try
                itm.Selected = False
            End If
            If itm.ImageIndex = 1 Then
                Try
                    Form1.frmTechIndicators.BringToFront()
                Catch ex As Exception

                End Try
                itm.Selected = False
            End If
            If itm.ImageIndex = 2 Then
                Try
                    Form1.frmHistorical.BringToFront()
                Catch ex As Exception

                End Try
                itm.Selected = False
            End If
            If itm.ImageIndex = 3 Then
                Try
                    Form1.frmml.BringToFront()
                Catch ex As Exception

                End Try
                itm.Selected = False
            End If
            If itm.ImageIndex = 4 Then
                Try
                    Form1.frmTDView.BringToFront()
                Catch ex As Exception

                End Try
                itm.Selected = False
            End If
        Next
    End Sub

End Module
