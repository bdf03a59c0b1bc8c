''' <summary>
''' Builds a table of daily candles and technical indicators for the current symbol, saves it as a
''' CSV, and runs an external console program one or more times to predict the close for the newest
''' row. It then shows the lowest and highest predictions with averaged fit statistics. GetAIData
''' fills worksheet 0 of WorkbookView1 from the shared quote and candle lists and writes the CSV.
''' Predict and tmrRepeat_Tick each save that CSV again and start the program with the newest row's
''' open, column 10 and column 12 as arguments. tmrPredict_Tick polls the console text; each printed
''' predicted close either queues another run through tmrRepeat or, after My.Settings.simsrun runs,
''' averages RMS and R-squared into a confidence label, with iPredRuns, predLow, predHigh, dblRMS
''' and dblSquared carrying the batch across ticks until Predict resets them.
''' </summary>
Public Class ML_Predict
    Private xcursym As String
    ''' <summary>
    ''' Number of predictions already received in the current batch; compared with
    ''' My.Settings.simsrun - 1 to decide whether another run is queued.
    ''' </summary>
    Dim iPredRuns As Integer
    ''' <summary>
    ''' Lowest and highest predicted close of the batch; Predict seeds them at 999999999 and 0 so a
    ''' first prediction below and above those seeds replaces them.
    ''' </summary>
    Dim predLow As Double
    Dim predHigh As Double
    ''' <summary>
    ''' Sum of each run's average RMS, divided by simsrun after the final run to give the mean.
    ''' </summary>
    Dim dblRMS As Double
    ''' <summary>
    ''' Sum of each run's average R-squared, averaged the same way and used to pick the confidence
    ''' label.
    ''' </summary>
    Dim dblSquared As Double
    Public Shared xCandles As New ctrlCandles
    Public Shared xStoch As New ctrlStoch
    Public Shared xMACD As New ctrlMACD
    Public Shared xATR As New ctrlATR
    Public Shared xRSI As New ctrlRSI

    ''' <summary>
    ''' One table row with every value held as text; an indicator left at "--" marks a period where
    ''' that indicator had no value.
    ''' </summary>
    Structure AIDat
        Dim sdate As String
        Dim candleopen As String
        Dim candleclose As String
        Dim candlehigh As String
        Dim candlelow As String
        Dim ema18 As String
        Dim ema50 As String
        Dim ema100 As String
        Dim sma150 As String
        Dim sma200 As String
        Dim macd1 As String
        Dim macd2 As String
        Dim stoch1 As String
        Dim stoch2 As String
        Dim rsi As String
    End Structure

    ''' <summary>
    ''' Enables all controls, captures the symbol into xcursym, loads fresh quote data through
    ''' modYHData, then builds and saves the table before hiding Form1's wait picture.
    ''' </summary>
    Private Sub ML_Predict_Load(sender As Object, e As EventArgs) Handles Me.Load
        For Each xcontrol As Control In Me.Controls
            xcontrol.Enabled = True
        Next

        lblTitle.Text = "Price Prediction: " & currSym

        xcursym = currSym

        modYHData.GetYahooData()
        GetAIData()
        For Each xcontrol As Control In Me.Controls
            xcontrol.Enabled = True
        Next

        Form1.picWait.Visible = False
    End Sub

    ''' <summary>
    ''' Resets the result fields and rebuilds the table for the current symbol, but returns at once
    ''' while skipPredictionUpdate is set; unlike the Load handler it does not load new data through
    ''' modYHData first.
    ''' </summary>
    Public Sub Renew()

        If skipPredictionUpdate = True Then
            Exit Sub
        End If

        Me.BringToFront()

        lblConfidence.Text = "Ready to Predict..."
        txtPredictionLow.Text = ""
        txtPredictionHigh.Text = ""
        txtRSquared.Text = ""
        txtRMS.Text = ""
        lblLastCost.Text = ""

        lblLastCost.ForeColor = Color.Black

        For Each xcontrol As Control In Me.Controls
            xcontrol.Enabled = True
        Next

        lblTitle.Text = "Price Prediction: " & currSym

        xcursym = currSym

        GetAIData()


        For Each xcontrol As Control In Me.Controls
            xcontrol.Enabled = True
        Next
    End Sub

    Private Sub btnGet_Click(sender As Object, e As EventArgs) Handles btnGet.Click

        GetAIData()

    End Sub

    ''' <summary>
    ''' Returns True as an untyped Object after the table is written; Form1.tmrStatus is stopped for
    ''' the whole rebuild and restarted at the end, and the workbook lock is held from GetLock to
    ''' ReleaseLock.
    ''' </summary>
    Public Function GetAIData()
        Form1.tmrStatus.Stop()
        Dim lstCSVData As New List(Of AIDat)

        ' Indicator results are lists aligned with sharedparams.lstXQ, yet the loop below indexes
        ' them with positions taken from lstCandles, so both lists are expected to hold the same
        ' periods in the same order.
        Dim emaresult1 = Skender.Stock.Indicators.Indicator.GetEma(sharedparams.lstXQ, 18)
        Dim emaresult2 = Skender.Stock.Indicators.Indicator.GetEma(sharedparams.lstXQ, 50)
        Dim emaresult3 = Skender.Stock.Indicators.Indicator.GetEma(sharedparams.lstXQ, 100)

        'Get data set (Stock Data)
        Dim sma150 = Skender.Stock.Indicators.Indicator.GetSma(sharedparams.lstXQ, 150, False)
        Dim sma200 = Skender.Stock.Indicators.Indicator.GetSma(sharedparams.lstXQ, 200, False)

        'Get Technical Indicators
        Dim Stoch = Skender.Stock.Indicators.Indicator.GetStoch(sharedparams.lstXQ, My.Settings.Stochk, My.Settings.Stochd, My.Settings.Stochs)
        Dim lstMacd = Skender.Stock.Indicators.Indicator.GetMacd(sharedparams.lstXQ, My.Settings.MACDf, My.Settings.MACDs, My.Settings.MACDd)
        Dim xRSI = Skender.Stock.Indicators.Indicator.GetRsi(sharedparams.lstXQ, My.Settings.RSIPeriod)

        Dim iRow As Integer = 1

        WorkbookView1.GetLock()

        Dim sSheet As SpreadsheetGear.IRange = WorkbookView1.ActiveWorkbook.Worksheets(0).Cells
        Dim iLoop As Integer = WorkbookView1.ActiveWorkbook.Worksheets(0).UsedRange.RowCount

        ' Row 0 is kept. Rows whose first cell is empty are removed before the table is rewritten,
        ' from the bottom up so that a row moved up by a removal is still looked at.
        For x = iLoop To 1 Step -1
            If sSheet(x, 0).Text.Length = 0 Then
                sSheet(x, 0).EntireRow.Delete(SpreadsheetGear.DeleteShiftDirection.Up)
            End If
        Next

        ' x runs from 1 to lstXQ.Count - 1 and reads lstCandles from the newest element backwards;
        ' with 250 periods in each list, x = 1 reads index 249 and the last x reads index 1, so
        ' index 0 is never read.
        iLoop = (sharedparams.lstXQ.Count) - 1
        iRow = 1

        For x = 1 To iLoop

            Dim xAIStruct As New AIDat
            Dim strEma18 As String = "--"
            Dim strEma50 As String = "--"
            Dim strEma100 As String = "--"
            Dim strSma150 As String = "--"
            Dim strSma200 As String = "--"
            Dim strMacd1 As String = "--"
            Dim strMacd2 As String = "--"
            Dim strStoch1 As String = "--"
            Dim strstoch2 As String = "--"
            Dim strRSI As String = "--"

            xAIStruct.sdate = sharedparams.lstCandles.Item(sharedparams.lstCandles.Count - x).xDate
            xAIStruct.candleopen = sharedparams.lstCandles.Item(sharedparams.lstCandles.Count - x).xOpen
            xAIStruct.candleclose = sharedparams.lstCandles.Item(sharedparams.lstCandles.Count - x).xClose
            xAIStruct.candlehigh = sharedparams.lstCandles.Item(sharedparams.lstCandles.Count - x).xHigh
            xAIStruct.candlelow = sharedparams.lstCandles.Item(sharedparams.lstCandles.Count - x).xLow

            ' A period with no indicator value makes .Value on the empty nullable throw, ending
            ' collection before that record is added; if SMA200 is first set at index 199 of 250,
            ' x = 51 reads index 199, x = 52 reads index 198 and stops, leaving 51 records.
            Try : strEma18 = emaresult1.ElementAtOrDefault((sharedparams.lstCandles.Count) - x).Ema.Value : Catch ex As Exception : Exit For : End Try
            Try : strEma50 = emaresult2.ElementAtOrDefault((sharedparams.lstCandles.Count) - x).Ema.Value : Catch ex As Exception : Exit For : End Try
            Try : strEma100 = emaresult3.ElementAtOrDefault((sharedparams.lstCandles.Count) - x).Ema.Value : Catch ex As Exception : Exit For : End Try
            Try : strSma150 = sma150.ElementAtOrDefault((sharedparams.lstCandles.Count) - x).Sma.Value : Catch ex As Exception : Exit For : End Try
            Try : strSma200 = sma200.ElementAtOrDefault((sharedparams.lstCandles.Count) - x).Sma.Value : Catch ex As Exception : Exit For : End Try
            Try : strStoch1 = Stoch.ElementAtOrDefault((sharedparams.lstCandles.Count) - x).Signal.Value : Catch ex As Exception : Exit For : End Try
            Try : strstoch2 = Stoch.ElementAtOrDefault((sharedparams.lstCandles.Count) - x).Oscillator.Value : Catch ex As Exception : Exit For : End Try
            Try : strMacd1 = lstMacd.ElementAtOrDefault((sharedparams.lstCandles.Count) - x).Macd.Value : Catch ex As Exception : Exit For : End Try
            Try : strMacd2 = lstMacd.ElementAtOrDefault((sharedparams.lstCandles.Count) - x).Signal.Value : Catch ex As Exception : Exit For : End Try
            Try : strRSI = xRSI.ElementAtOrDefault((sharedparams.lstCandles.Count) - x).Rsi.Value : Catch ex As Exception : Exit For : End Try

            xAIStruct.ema18 = strEma18
            xAIStruct.ema50 = strEma50
            xAIStruct.ema100 = strEma100
            xAIStruct.sma150 = strSma150
            xAIStruct.sma200 = strSma200
            xAIStruct.macd1 = strMacd1
            xAIStruct.macd2 = strMacd2
            xAIStruct.stoch1 = strStoch1
            xAIStruct.stoch2 = strstoch2
            xAIStruct.rsi = strRSI

            lstCSVData.Add(xAIStruct)

        Next

        ' Records were gathered newest first; reversing puts them oldest first so the sheet runs
        ' forward in time.
        lstCSVData.Reverse()

        iRow = 1
        ' Writing stops at the first record still holding "--"; iRow ends one past the last
        ' written date row.
        For Each xRecord In lstCSVData
            If xRecord.ema18 <> "--" And xRecord.ema50 <> "--" And xRecord.ema100 <> "--" And xRecord.sma150 <> "--" And xRecord.sma200 <> "--" And xRecord.macd1 <> "--" And xRecord.macd2 <> "--" And xRecord.stoch1 <> "--" And xRecord.stoch2 <> "--" And xRecord.rsi <> "--" Then

                sSheet(iRow, 0).Value = xRecord.sdate
                sSheet(iRow, 1).Value = xRecord.candleopen
                sSheet(iRow, 2).Value = xRecord.candleclose
                ' Columns 3 to 14 go one row below columns 0 to 2: with records A, B and C, row 1
                ' gets only A's date, open and close, row 2 gets B's with A's high, low and
                ' indicators, row 3 gets C's with B's, and row 4 receives C's high, low and
                ' indicators.
                sSheet(iRow + 1, 3).Value = xRecord.candlehigh
                sSheet(iRow + 1, 4).Value = xRecord.candlelow
                sSheet(iRow + 1, 5).Value = xRecord.ema18
                sSheet(iRow + 1, 6).Value = xRecord.ema50
                sSheet(iRow + 1, 7).Value = xRecord.ema100
                sSheet(iRow + 1, 8).Value = xRecord.sma150
                sSheet(iRow + 1, 9).Value = xRecord.sma200
                sSheet(iRow + 1, 10).Value = xRecord.stoch1
                sSheet(iRow + 1, 11).Value = xRecord.stoch2
                sSheet(iRow + 1, 12).Value = xRecord.macd1
                sSheet(iRow + 1, 13).Value = xRecord.macd2
                sSheet(iRow + 1, 14).Value = xRecord.rsi

                iRow += 1
            Else
                Exit For
            End If
        Next
        ' Appends a row dated today as month-day-year without zero padding (March 5 gives
        ' "3-5-…"), whose open is the previous row's close; this is the row Predict sends to the
        ' console program.
        sSheet(iRow, 0).Value = Now.Month.ToString & "-" & Now.Day.ToString & "-" & Now.Year.ToString

        sSheet(iRow, 1).Value = sSheet(iRow - 1, 2).Value

        ' Shows that open price so the user can keep or replace it before predicting.
        txtOpen.Text = sSheet(iRow, 1).Text

        ' Deletes row 1, which holds only the oldest record's date, open and close; every
        ' remaining row then has columns 0, 1 and 3 to 14 filled, and only the appended last row
        ' lacks a close.
        sSheet(1, 0).EntireRow.Delete(SpreadsheetGear.DeleteShiftDirection.Up)
        ' The console program reads this CSV from its folder under the startup path; Predict and
        ' tmrRepeat_Tick save it again before each run.
        WorkbookView1.ActiveWorkbook.SaveAs(Application.StartupPath & "\mlnet\netcoreapp3.1\MLDat.csv", SpreadsheetGear.FileFormat.CSV)
        WorkbookView1.ReleaseLock()
        Form1.tmrStatus.Start()

        Return True
    End Function

    Private Sub btnPredict_Click(sender As Object, e As EventArgs) Handles btnPredict.Click

        Predict()


    End Sub

    ''' <summary>
    ''' Builds one command-line argument: appending "" turns Nothing into an empty string, embedded
    ''' double quotes are removed so they cannot end the quoting early, and the text is wrapped in
    ''' quotes, so 12.5 becomes "12.5".
    ''' </summary>
    Private Shared Function QuoteArg(ByVal value As Object) As String
        Dim sValue As String = CStr(value & "")
        Return """" & sValue.Replace("""", "") & """"
    End Function

    ''' <summary>
    ''' Starts a batch: disables every control, resets the batch accumulators and the console, lets
    ''' the user reconcile the open price, saves the CSV and launches the console program.
    ''' </summary>
    Public Sub Predict()
        Form1.tmrStatus.Stop()

        For Each xcontrol As Control In Me.Controls
            xcontrol.Enabled = False
        Next

        iPredRuns = 0
        predLow = 999999999
        predHigh = 0
        dblRMS = 0
        dblSquared = 0

        consoleControl.InternalRichTextBox.Text = ""


        WorkbookView1.GetLock()
        Dim sSheet As SpreadsheetGear.IRange = WorkbookView1.ActiveWorkbook.Worksheets(0).Cells
        ' Assumes the used range starts at row 0, so RowCount - 1 is the appended prediction row
        ' written by GetAIData.
        Dim iLast As Integer = WorkbookView1.ActiveWorkbook.Worksheets(0).UsedRange.RowCount - 1

        ' An empty box takes the sheet's open; a differing value asks whether to write the typed
        ' price into the sheet or restore the box from the sheet, and equal values need no
        ' question.
        If txtOpen.Text.Length > 0 Then
            If sSheet(iLast, 1).Text = txtOpen.Text Then
            Else

                Dim xDR As DialogResult = MetroSet_UI.Forms.MetroSetMessageBox.Show(Me,
                    "Use current entered Open Price?",
                    "Price Prediction",
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If xDR = DialogResult.Yes Then
                    sSheet(iLast, 1).Value = txtOpen.Text
                ElseIf xDR = DialogResult.No Then
                    txtOpen.Text = sSheet(iLast, 1).Text
                End If
            End If
        Else
            txtOpen.Text = sSheet(iLast, 1).Text
        End If
        WorkbookView1.ActiveWorkbook.SaveAs(Application.StartupPath & "\mlnet\netcoreapp3.1\MLDat.csv", SpreadsheetGear.FileFormat.CSV)
        consoleControl.InternalRichTextBox.Text = "Machine Learning Prediction Started..."

        Dim ProcStart As String = Application.StartupPath & "\mlnet\netcoreapp3.1\mlopenML.ConsoleApp.exe"

        ' Arguments in order: CSV path, model path, then the last row's column 1 (open), column 10
        ' (stoch1, the stochastic signal) and column 12 (macd1, the MACD line) as GetAIData wrote
        ' them.
        Dim ProcArg As String =
            QuoteArg(Application.StartupPath & "\mlnet\netcoreapp3.1\MLDat.csv") & " " &
            QuoteArg(Application.StartupPath & "\mlnet\netcoreapp3.1\MLModel.zip") & " " & QuoteArg(sSheet(iLast, 1).Value) & " " & QuoteArg(sSheet(iLast, 10).Value) & " " & QuoteArg(sSheet(iLast, 12).Value) & " ML_ACCESS_KEY_PLACEHOLDER"

        WorkbookView1.ReleaseLock()

        consoleControl.StartProcess(ProcStart, ProcArg)

        ' tmrRepeat, not tmrPredict, is started here; its tick stops this process, starts a fresh
        ' run and only then starts tmrPredict to watch the output.
        tmrRepeat.Start()

        Form1.tmrStatus.Start()

    End Sub

    ''' <summary>
    ''' Polls the console text; nothing is parsed until a run has printed "Predicted Close:", after
    ''' which tmrPredict is stopped until tmrRepeat_Tick starts it for the next run.
    ''' </summary>
    Private Sub tmrPredict_Tick(sender As Object, e As EventArgs) Handles tmrPredict.Tick

        tmrRepeat.Stop()
        consoleControl.InternalRichTextBox.SelectionStart = consoleControl.InternalRichTextBox.Text.Length
        consoleControl.InternalRichTextBox.ScrollToCaret()

        If consoleControl.InternalRichTextBox.Text.Contains("Predicted Close:") = True Then

            tmrPredict.Stop()
            Dim sText As String = consoleControl.InternalRichTextBox.Text
            ' The output is cut at its section banners: the part after the end-of-training banner
            ' and before the save banner is kept for display, and the part after the save banner
            ' up to the end-of-process banner holds the prediction lines; a missing banner leaves
            ' too few parts and indexing element 1 throws.
            Dim sResults = sText.Replace("=============== End of training process ===============", "~")
            Dim sSplitText = sResults.Split("~")


            Dim sOutput As String = sSplitText(1).Replace("=============== Saving the model  ===============", "^")
            Dim sSplitOutput = sOutput.Split("^")

            consoleControl.InternalRichTextBox.Text = sSplitOutput(0)
            Dim sFinal As String = sSplitOutput(1).Replace("=============== Done! ===============", "")
            sFinal = sFinal.Replace("=============== End of process, hit any key to finish ===============", "$")
            Dim sSecond() As String = sFinal.Split("$")
            sSecond(0) = sSecond(0).Replace("Using model to make single prediction", "")

            consoleControl.InternalRichTextBox.Text = consoleControl.InternalRichTextBox.Text & vbCrLf & sSecond(0)
            ' The rebuilt text is split on line feeds; each line is checked for the three result
            ' labels and then echoed under a Results header.
            Dim sArray() As String = consoleControl.InternalRichTextBox.Text.Split(vbLf)
            consoleControl.InternalRichTextBox.Text = "==================================== Results ===================================" & vbCrLf

            For Each sStr As String In sArray
                If sStr.Length > 0 Then
                    If sStr.Contains("Average RMS:") = True Then
                        ' Removes spaces, the label and asterisks, so "*  Average RMS: 1.23  *"
                        ' leaves "1.23", which the Double addition converts implicitly; text that
                        ' is not a number throws an invalid-cast error.
                        Dim sRMS As String = sStr.Replace(" ", "")
                        sRMS = sRMS.Replace("AverageRMS:", "")
                        sRMS = sRMS.Replace("*", "")
                        txtRMS.Text = sRMS
                        dblRMS = dblRMS + sRMS
                    End If

                    If sStr.Contains("Average R-squared:") = True Then
                        Dim sR = sStr.Replace(" ", "")
                        sR = sR.Replace("AverageR-squared:", "")
                        sR = sR.Replace("*", "")
                        txtRSquared.Text = sR
                        dblSquared = dblSquared + sR
                    End If

                    If sStr.Contains("Predicted Close:") = True Then

                        Dim sPred = sStr.Replace(" ", "")
                        sPred = sPred.Replace("PredictedClose:", "")

                        ' iPredRuns counts from 0, so adding 1 numbers runs from 1 for display.
                        lblConfidence.Text = "Iteration " & iPredRuns + 1 & " returned: $" & sPred

                        If CDbl(sPred) < predLow Then
                            predLow = CDbl(sPred)
                        End If
                        If CDbl(sPred) > predHigh Then
                            predHigh = CDbl(sPred)
                        End If

                        ' The run with iPredRuns = simsrun - 1 is the last: with simsrun = 3, runs
                        ' counted 0, 1 and 2 are collected and the sums are divided by 3 after the
                        ' third.
                        If iPredRuns = (My.Settings.simsrun - 1) Then
                            dblRMS = dblRMS / My.Settings.simsrun
                            dblSquared = dblSquared / My.Settings.simsrun

                            ' Bands on the averaged R-squared: at or below 0.8 or at or above 1.2
                            ' Not Very Confident, 0.8–0.9 and 1.1–1.2 Somewhat, 0.9–0.95 and
                            ' 1.05–1.1 Confident, 0.95–1.05 Very; later tests overwrite earlier
                            ' ones, so exactly 1.2 ends as Somewhat. Example: 0.92, 0.94 and 0.96
                            ' average 0.94, giving Confident.
                            If dblSquared <= 0.8 Or dblSquared >= 1.2 Then
                                lblConfidence.Text = "Confidence Level: Not Very Confident"
                            End If

                            If dblSquared > 0.8 And dblSquared < 0.9 Then
                                lblConfidence.Text = "Confidence Level: Somewhat Confident"
                            End If

                            If dblSquared >= 0.9 And dblSquared < 0.95 Then
                                lblConfidence.Text = "Confidence Level: Confident"
                            End If

                            If dblSquared >= 0.95 And dblSquared <= 1.05 Then
                                lblConfidence.Text = "Confidence Level: Very Confident"
                            End If

                            If dblSquared > 1.05 And dblSquared <= 1.1 Then
                                lblConfidence.Text = "Confidence Level: Confident"
                            End If
                            If dblSquared > 1.1 And dblSquared <= 1.2 Then
                                lblConfidence.Text = "Confidence Level: Somewhat Confident"
                            End If
                            txtRMS.Text = dblRMS
                            txtRSquared.Text = dblSquared

                            ' Predictions are rounded to two places; filling these boxes enables
                            ' the matching trade buttons through their TextChanged handlers.
                            txtPredictionLow.Text = Math.Round(predLow, 2)
                            txtPredictionHigh.Text = Math.Round(predHigh, 2)

                            For Each xcontrol As Control In Me.Controls
                                xcontrol.Enabled = True
                            Next

                            lblLastCost.ForeColor = Color.Green
                        Else

                            ' Otherwise the count advances and tmrRepeat restarts the program for
                            ' another run, keeping the low, high and sums gathered so far.
                            iPredRuns += 1
                            tmrRepeat.Start()
                        End If


                    End If
                    ' Lines carrying the stochastic and MACD feature labels are not echoed to the
                    ' results display.
                    If sStr.Contains("Stoch_1_1:") = False And sStr.Contains("MACD_1_1:") = False And sStr.Contains("Stoch_1_1:") = False Then
                        consoleControl.InternalRichTextBox.Text = consoleControl.InternalRichTextBox.Text & vbCrLf & sStr
                        consoleControl.InternalRichTextBox.SelectionStart = consoleControl.InternalRichTextBox.Text.Length
                        consoleControl.InternalRichTextBox.ScrollToCaret()

                    End If
                End If
            Next
        End If
    End Sub

    Private Sub btnAbort_Click(sender As Object, e As EventArgs) Handles btnAbort.Click
        tmrPredict.Stop()
        consoleControl.StopProcess()
    End Sub

    Private Sub btnCopy_Click(sender As Object, e As EventArgs) Handles btnCopy.Click
        My.Computer.Clipboard.SetText(consoleControl.InternalRichTextBox.Text)
    End Sub

    Private Sub btnA_Click(sender As Object, e As EventArgs) Handles btnA.Click


        ' Item 2 of lstQuotePriceData is read as "Bid: <price> x <n> | Ask: <price> x <n>": after
        ' removing spaces and splitting on "|", "Bid:10.10x800|Ask:10.20x1200" gives the ask
        ' "10.20".
        Dim xarr() As String = modYHData.lstQuotePriceData.Item(2).Replace(" ", "").Split("|")

        Dim sAsk As String = xarr(1).Replace("Ask:", "")
        Dim xAsk() As String = sAsk.Split("x")
        Dim xaskprice As Double = xAsk(0)

        txtOpen.Text = xaskprice

    End Sub

    Private Sub btnB_Click(sender As Object, e As EventArgs) Handles btnB.Click
        ' Same parsing as btnA_Click, but takes the bid from the first "|" part; sAsk is computed
        ' the same way.
        Dim xarr() As String = modYHData.lstQuotePriceData.Item(2).Replace(" ", "").Split("|")

        Dim sBid As String = xarr(0).Replace("Bid:", "")
        Dim sAsk As String = xarr(1).Replace("Ask:", "")
        Dim xBid() As String = sBid.Split("x")
        Dim xbidprice As Double = xBid(0)

        txtOpen.Text = xbidprice
    End Sub

    Private Sub btnCost_Click(sender As Object, e As EventArgs) Handles btnCost.Click
        modYHData.GetYahooData(currSym, txtOpen)
    End Sub

    Private Sub btnTrade_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Restarts the console program for the next run: stops and closes the previous process,
    ''' ignoring errors from Close, waits 500 ms, calls createNewbgw on the process interface, then
    ''' repeats Predict's open-price check, CSV save and launch.
    ''' </summary>
    Private Sub tmrRepeat_Tick(sender As Object, e As EventArgs) Handles tmrRepeat.Tick
        tmrRepeat.Stop()
        consoleControl.InternalRichTextBox.Text = ""
        consoleControl.ProcessInterface.StopProcess()
        Try
            consoleControl.ProcessInterface.Process.Close()
            Threading.Thread.Sleep(500)
        Catch ex As Exception

        End Try


        consoleControl.ProcessInterface.createNewbgw()
        WorkbookView1.GetLock()
        Dim sSheet As SpreadsheetGear.IRange = WorkbookView1.ActiveWorkbook.Worksheets(0).Cells

        Dim iLast As Integer = WorkbookView1.ActiveWorkbook.Worksheets(0).UsedRange.RowCount - 1

        ' Either answer copies one open value onto the other before this run is launched.
        If txtOpen.Text.Length > 0 Then
            If sSheet(iLast, 1).Text = txtOpen.Text Then
            Else
                Dim xDR As DialogResult = MetroSet_UI.Forms.MetroSetMessageBox.Show(Me,
                    "Use current entered Open Price?",
                    "Price Prediction",
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If xDR = DialogResult.Yes Then
                    sSheet(iLast, 1).Value = txtOpen.Text
                ElseIf xDR = DialogResult.No Then
                    txtOpen.Text = sSheet(iLast, 1).Text
                End If
            End If
        Else
            txtOpen.Text = sSheet(iLast, 1).Text
        End If

        WorkbookView1.ActiveWorkbook.SaveAs(Application.StartupPath & "\mlnet\netcoreapp3.1\MLDat.csv", SpreadsheetGear.FileFormat.CSV)
        consoleControl.InternalRichTextBox.Text = "Machine Learning Prediction Started..."
        Dim ProcStart As String = Application.StartupPath & "\mlnet\netcoreapp3.1\mlopenML.ConsoleApp.exe"
        Dim ProcArg As String =
            QuoteArg(Application.StartupPath & "\mlnet\netcoreapp3.1\MLDat.csv") & " " &
            QuoteArg(Application.StartupPath & "\mlnet\netcoreapp3.1\MLModel.zip") & " " & QuoteArg(sSheet(iLast, 1).Value) & " " & QuoteArg(sSheet(iLast, 10).Value) & " " & QuoteArg(sSheet(iLast, 12).Value) & " ML_ACCESS_KEY_PLACEHOLDER"

        WorkbookView1.ReleaseLock()
        consoleControl.StartProcess(ProcStart, ProcArg)

        ' tmrPredict starts polling only after this launch.
        tmrPredict.Start()

    End Sub

    ''' <summary>
    ''' Hands the low prediction to a trade dialog: hides this form, switches Form1 to tab 1,
    ''' restores currSym from xcursym so the trade uses the symbol this prediction was made for, and
    ''' refreshes Form1 only if the dialog set trrcContinue.
    ''' </summary>
    Private Sub btnTradeLow_Click(sender As Object, e As EventArgs) Handles btnTradeLow.Click
        Me.Visible = False
        Form1.tabMain.SelectedIndex = 1

        sharedparams.currSym = xcursym
        sharedparams.trrecBuy = True

        ' The button is enabled by txtPredictionLow_TextChanged only while the box has text, so
        ' CDbl receives the rounded prediction.
        Dim frmTR As New frmTrade("Machine Learning", CDbl(txtPredictionLow.Text), False)
        frmTR.ShowDialog()

        If sharedparams.trrcContinue = True Then
            Form1.AddTradeData()
            Form1.UpdateAssets()
            Form1.SetWatchlistMatches()
        End If

        Me.Close()
    End Sub

    ''' <summary>
    ''' Same flow as btnTradeLow_Click, using the high prediction.
    ''' </summary>
    Private Sub btnTradeHigh_Click(sender As Object, e As EventArgs) Handles btnTradeHigh.Click
        Me.Visible = False
        Form1.tabMain.SelectedIndex = 1

        sharedparams.currSym = xcursym
        sharedparams.trrecBuy = True

        Dim frmTR As New frmTrade("Machine Learning", CDbl(txtPredictionHigh.Text), False)
        frmTR.ShowDialog()

        If sharedparams.trrcContinue = True Then
            Form1.AddTradeData()
            Form1.UpdateAssets()
            Form1.SetWatchlistMatches()
        End If

        Me.Close()
    End Sub

    ''' <summary>
    ''' Clears Form1's reference to this form and removes the first window-list item whose image
    ''' index is 3, counting the items before it to find its position.
    ''' </summary>
    Private Sub ML_Predict_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Form1.frmml = Nothing
        Dim iMsgCounter As Integer = 0
        For Each lvItem As ListViewItem In Form1.lvWindows.Items
            If lvItem.ImageIndex = 3 Then
                Exit For
            End If
            iMsgCounter += 1

        Next

        Form1.lvWindows.Items.RemoveAt(iMsgCounter)
    End Sub

    ''' <summary>
    ''' Keeps the low-trade button usable only while a low prediction is shown; Renew clears the box
    ''' and so disables it.
    ''' </summary>
    Private Sub txtPredictionLow_TextChanged(sender As Object, e As EventArgs) Handles txtPredictionLow.TextChanged
        If txtPredictionLow.Text.Length > 0 Then
            btnTradeLow.Enabled = True
        Else
            btnTradeLow.Enabled = False
        End If
    End Sub

    Private Sub txtPredictionHigh_TextChanged(sender As Object, e As EventArgs) Handles txtPredictionHigh.TextChanged
        If txtPredictionHigh.Text.Length > 0 Then
            btnTradeHigh.Enabled = True
        Else
            btnTradeHigh.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Colours the recorded price label: black when no open is entered, green when the open equals
    ''' the price saved by btnPredictMain_Click, red when it differs.
    ''' </summary>
    Private Sub txtOpen_TextChanged(sender As Object, e As EventArgs) Handles txtOpen.TextChanged
        If txtOpen.Text = "" Then
            lblLastCost.ForeColor = Color.Black
            Exit Sub

        End If
        Dim xLast As String = lblLastCost.Text.Replace("Last Prediction Market Price: ", "")

        If xLast <> txtOpen.Text Then
            lblLastCost.ForeColor = Color.Red

        Else
            lblLastCost.ForeColor = Color.Green

        End If
    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click

        MsgBox("Use this information as a Technical Indicator and DO NOT base trades solely on the outcomes of this feature. Machine Learning is not an exact science and serves as an indicator which should be read in conjunction with other technical indicatrors and relative market information.", MsgBoxStyle.Information, "MiPro")

    End Sub

    ''' <summary>
    ''' Sets skipPredictionUpdate so later Renew calls return early, and records the open price used
    ''' for this prediction before starting it.
    ''' </summary>
    Private Sub btnPredictMain_Click(sender As Object, e As EventArgs) Handles btnPredictMain.Click
        skipPredictionUpdate = True
        lblLastCost.Text = "Last Prediction Market Price: " & txtOpen.Text
        Predict()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)
        MsgBox(currSym)
        Me.Text = "Price Prediction: " & currSym

    End Sub
End Class
