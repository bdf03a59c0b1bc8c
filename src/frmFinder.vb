' Screens stock symbols against price, volume, stochastic-band, moving-average-order and ATR
' criteria, and lists the matches in a grid. A background worker does the scan: when
' lstSearchStocks is empty it fetches a year of candles for each symbol, computes indicators with
' Skender.Stock.Indicators, caches each result as a SearchStock and filters it; when the cache
' already holds entries, later scans only re-filter those cached values. Choosing a row writes
' that stock into the main window's watchlist sheet, loads its data and starts Timer1. Timer1 then
' waits for the main status to finish fetching, builds chart controls, saves PNGs and asks whether
' to keep the symbol. Criteria are stored in My.Settings on each Find and restored on Load, and
' found symbols are kept as a "~"-joined string.
Imports SpreadsheetGear
Imports YahooFinanceApi
Imports Skender.Stock.Indicators


Public Class frmFinder

    ''' <summary>
    ''' The scan reads cbSIgnore directly, so disabling these inputs only shows the user which text
    ''' boxes the scan will skip.
    ''' </summary>
    Private Sub cbSIgnore_CheckedChanged(sender As Object, e As EventArgs) Handles cbSIgnore.CheckedChanged
        txtSAbove.Enabled = Not cbSIgnore.Checked
        txtSBelow.Enabled = Not cbSIgnore.Checked
        txtSDays.Enabled = Not cbSIgnore.Checked
    End Sub

    ''' <summary>
    ''' Same as the stochastic box: the direction buttons are greyed out, and the scan checks
    ''' cbEIgnore itself.
    ''' </summary>
    Private Sub cbEIgnore_CheckedChanged(sender As Object, e As EventArgs) Handles cbEIgnore.CheckedChanged
        rbEBull.Enabled = Not cbEIgnore.Checked
        rbEBear.Enabled = Not cbEIgnore.Checked
    End Sub

    ''' <summary>
    ''' Timer1 is started by the row-selection handlers after they request data for currSym. Each
    ''' tick returns early while the main window still shows the fetching status, so the chart work
    ''' below runs only once that label changes.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If Form1.lblStat.Text = "Fetching Data..." Then
            Exit Sub
        End If

        ' Stopping first keeps further ticks from re-entering this handler while the modal chart
        ' dialog and the question box below are open.
        Timer1.Stop()
        System.Threading.Thread.Sleep(1000)

        ' lstCandles is shared with the rest of the program. With fewer than 180 candles no charts
        ' are built, and the hidden finder is shown again.
        If 180 > lstCandles.Count Then
            MetroSet_UI.Forms.MetroSetMessageBox.Show(Me, "Not enough historical data to create technical charts at this stage.", "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            MyBase.Show()
            Exit Sub
        End If

        ' Each chart control goes into the test form's layout panel and then draws its chart. The
        ' candle control is also passed to doPatternsCheck before the images are saved.
        Dim frm1 As New frmTest(False)

        Dim ctrl As New ctrlCandles
        frm1.pnlLayout.Controls.Add(ctrl)
        ctrl.GenChart()

        Dim ctrl2 As New ctrlStoch
        frm1.pnlLayout.Controls.Add(ctrl2)
        ctrl2.GenChart(Drawing.Color.Blue, Drawing.Color.Red)

        Dim ctrl3 As New ctrlMACD
        frm1.pnlLayout.Controls.Add(ctrl3)
        ctrl3.GenChart(Drawing.Color.Blue, Drawing.Color.Red)

        Dim ctrl4 As New ctrlATR
        frm1.pnlLayout.Controls.Add(ctrl4)
        ctrl4.GenChart(Drawing.Color.Red)

        Dim ctrl5 As New ctrlRSI
        frm1.pnlLayout.Controls.Add(ctrl5)
        ctrl5.GenChart(Drawing.Color.Red)

        frm1.doPatternsCheck(ctrl)

        ' The same five file names under images\charts in the startup folder are reused for every
        ' symbol. These files therefore always hold the charts of the most recently viewed stock.
        ctrl.Chart1.SaveImage(Application.StartupPath + "\images\charts\candles.png", System.Windows.Forms.DataVisualization.Charting.ChartImageFormat.Png)
        ctrl3.Chart1.SaveImage(Application.StartupPath + "\images\charts\macd.png", System.Windows.Forms.DataVisualization.Charting.ChartImageFormat.Png)
        ctrl2.Chart1.SaveImage(Application.StartupPath + "\images\charts\stoch.png", System.Windows.Forms.DataVisualization.Charting.ChartImageFormat.Png)
        ctrl4.Chart1.SaveImage(Application.StartupPath + "\images\charts\atr.png", System.Windows.Forms.DataVisualization.Charting.ChartImageFormat.Png)
        ctrl5.Chart1.SaveImage(Application.StartupPath + "\images\charts\rsi.png", System.Windows.Forms.DataVisualization.Charting.ChartImageFormat.Png)

        frm1.Text = "Technical Indicators - " + currSym
        ' ShowDialog blocks until the chart window closes, so the keep-or-remove question comes
        ' only after the user has seen the charts.
        frm1.ShowDialog()

        Dim ans As DialogResult = MetroSet_UI.Forms.MetroSetMessageBox.Show(Me, "Keep in Watchlist?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        ' Yes keeps the row that the selection handler wrote. No deletes that row from the
        ' watchlist sheet.
        If ans = DialogResult.Yes Then
        ElseIf ans = DialogResult.No Then
            ' The sheet is locked and unprotected only for the delete, then protected and unlocked
            ' again, the same pattern the selection handlers use for their write.
            Form1.WorkbookView1.GetLock()
            Form1.WorkbookView1.ActiveWorkbook.Worksheets(0).Unprotect("SHEET_PASSWORD")
            Dim cells As SpreadsheetGear.IRange = Form1.WorkbookView1.ActiveWorkbook.Worksheets(0).Cells
            Dim iTmp As Integer
            Dim lastrw As Integer = Form1.WorkbookView1.ActiveWorkbook.Worksheets(0).UsedRange.RowCount
            ' The search starts at zero-based row 2 and stops at the first row whose symbol
            ' matches or is blank. Only that first matching row is deleted, and the rows below it
            ' shift up.
            For iTmp = 2 To lastrw
                If cells(iTmp, 0).Text = currSym Then
                    cells(iTmp, 0).EntireRow.Delete(DeleteShiftDirection.Up)
                    Exit For
                Else
                    If cells(iTmp, 0).Text.Length = 0 Then Exit For
                End If
            Next
            ' After the loop, iTmp is the row where it stopped, so the row above it is selected.
            ' Example: a match at row 5 is deleted, iTmp is 5, and row 4 is selected. At row 2
            ' nothing is selected.
            If iTmp > 2 Then
                cells(iTmp - 1, 0).Select()
            End If
            Form1.WorkbookView1.ActiveWorkbook.Worksheets(0).Protect("SHEET_PASSWORD")
            Form1.WorkbookView1.ReleaseLock()
        End If

        ' Both selection handlers hid the finder, so it is shown again once the keep question is
        ' answered.
        MyBase.Show()
    End Sub

    ''' <summary>
    ''' Undoes what Load did: the main Finder button is enabled again and the main status timer
    ''' restarts.
    ''' </summary>
    Private Sub frmFinder_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Form1.btnFinder.Enabled = True
        Form1.tmrStatus.Start()
    End Sub

    ''' <summary>
    ''' While the finder is open, the main status timer is paused and the Finder button is disabled.
    ''' FormClosing restores both.
    ''' </summary>
    Private Sub frmFinder_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Form1.tmrStatus.Stop()
        Form1.btnFinder.Enabled = False

        ' An empty cache means the first Find after opening runs the full fetching scan in DoWork
        ' rather than the cached re-filter.
        lstSearchStocks = New List(Of SearchStock)

        ' Restores the criteria saved by the last Find. rbEBear is set to the opposite of the
        ' saved flag, so exactly one direction starts checked.
        txtCloseMax.Text = My.Settings.findCloseMax
        txtCloseMin.Text = My.Settings.findCloseMin
        txtVol.Text = My.Settings.findVol
        txtSDays.Text = My.Settings.findLookback
        txtSAbove.Text = My.Settings.findAbove
        txtSBelow.Text = My.Settings.findBelow
        rbEBull.Checked = My.Settings.findBull
        rbEBear.Checked = Not (My.Settings.findBull)
        txtATR.Text = My.Settings.findATR
    End Sub

    ''' <summary>
    ''' The last grid row clicked. It is shared by Ignore, View and double-click, and stays Nothing
    ''' until a data row is clicked.
    ''' </summary>
    Dim dgrow As DataGridViewRow

    Private Sub dgStocks_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgStocks.CellMouseClick
        ' Header clicks report RowIndex -1 and are ignored, so dgrow keeps the row chosen earlier.
        If e.RowIndex >= 0 Then
            dgrow = dgStocks.Rows(e.RowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Same work as btnView_Click, except that it uses the double-clicked row and first shows the
    ''' main window's wait picture.
    ''' </summary>
    Private Sub dgStocks_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgStocks.CellMouseDoubleClick
        If e.RowIndex < 0 Then Exit Sub

        ' Refresh repaints the main window now, so the wait picture appears before the blocking
        ' sheet and data work below.
        Form1.picWait.Visible = True
        Form1.Refresh()

        dgrow = dgStocks.Rows(e.RowIndex)
        Me.Hide()

        If dgrow Is Nothing Then
            dgrow = dgStocks.Rows(0)
        End If

        Dim cells As SpreadsheetGear.IRange
        Dim lastrw As Integer
        If dgrow.Cells(0).Value.ToString <> "" Then
            currSym = dgrow.Cells(0).Value.ToString

            ' The symbol lookup in lstStocks ignores case, and its result goes into the shared
            ' StockToAdd. When that result's xName is Nothing, the sheet is left untouched and the
            ' finder stays hidden.
            StockToAdd = lstStocks.Find(Function(x) x.xSymbol.ToUpper = dgrow.Cells(0).Value.ToString.ToUpper)
            If Not StockToAdd.xName Is Nothing Then

                Form1.WorkbookView1.GetLock()
                Form1.WorkbookView1.ActiveWorkbook.Worksheets(0).Unprotect("SHEET_PASSWORD")
                cells = Form1.WorkbookView1.ActiveWorkbook.Worksheets(0).Cells
                ' rwnum starts at 2, and each non-empty row that does not match moves it past that
                ' row. A match reuses its own row, and the first blank row ends the search.
                ' Example: rows 2 and 3 hold AAA and BBB and row 4 is blank; adding CCC gives 4,
                ' while adding BBB gives 3.
                Dim rwnum As Integer = 2
                lastrw = Form1.WorkbookView1.ActiveWorkbook.Worksheets(0).UsedRange.RowCount

                'Find next avail row or existing
                For iTmp = 2 To lastrw
                    If cells(iTmp, 0).Text.Length > 0 Then
                        If StockToAdd.xSymbol = cells(iTmp, 0).Text Then
                            rwnum = iTmp
                            Exit For
                        Else
                            rwnum = iTmp + 1
                        End If
                    Else
                        Exit For
                    End If
                Next

                ' The five columns hold symbol, name, last sale, industry and exchange. An
                ' existing row for the symbol is overwritten rather than duplicated.
                cells(rwnum, 0).Value = StockToAdd.xSymbol
                cells(rwnum, 1).Value = StockToAdd.xName
                cells(rwnum, 2).Value = StockToAdd.xLastSale
                cells(rwnum, 3).Value = StockToAdd.xIndustry
                cells(rwnum, 4).Value = StockToAdd.xExchange

                ' AutoFit resizes each column to its content, and 5 is then added. Because AutoFit
                ' recomputes the width every time, repeated adds leave the width at content plus 5
                ' instead of growing it.
                cells(rwnum, 0).EntireColumn.AutoFit()
                cells(rwnum, 1).EntireColumn.AutoFit()
                cells(rwnum, 2).EntireColumn.AutoFit()
                cells(rwnum, 3).EntireColumn.AutoFit()
                cells(rwnum, 4).EntireColumn.AutoFit()

                cells(rwnum, 0).ColumnWidth = cells(rwnum, 0).ColumnWidth + 5
                cells(rwnum, 1).ColumnWidth = cells(rwnum, 1).ColumnWidth + 5
                cells(rwnum, 2).ColumnWidth = cells(rwnum, 2).ColumnWidth + 5
                cells(rwnum, 3).ColumnWidth = cells(rwnum, 3).ColumnWidth + 5
                cells(rwnum, 4).ColumnWidth = cells(rwnum, 4).ColumnWidth + 5

                ' The sheet is protected again and the row selected while the lock is still held.
                ' The lock is released before the data calls below.
                Form1.WorkbookView1.ActiveWorkbook.Worksheets(0).Protect("SHEET_PASSWORD")
                currSym = StockToAdd.xSymbol
                cells(rwnum, 0).Select()

                Form1.WorkbookView1.ReleaseLock()

                ' Both data calls run with currSym set to this stock. Timer1 then waits for the
                ' main status to change before charting.
                GetYahooData()
                Form1.GetMyStock()

                Timer1.Start()

            End If
        End If

    End Sub

    ''' <summary>
    ''' xstop is checked at the top of each worker loop pass, so the symbol being processed finishes
    ''' first. Find stays disabled until RunWorkerCompleted re-enables it.
    ''' </summary>
    Private Sub btnAbort_Click(sender As Object, e As EventArgs) Handles btnAbort.Click
        xstop = True
        btnView.Enabled = True
        btnFind.Enabled = False
        btnIgnore.Enabled = True

        ' Emptying the cache means the next Find runs the full fetching scan instead of
        ' re-filtering.
        lstSearchStocks = New List(Of SearchStock)
        lstSearchStocks.Clear()
    End Sub

    Private Sub btnIgnore_Click(sender As Object, e As EventArgs) Handles btnIgnore.Click
        ' Ignore only removes the row from the grid. It does not add the symbol to the saved
        ' ignore list. With no row clicked, or the clicked row already gone, there is nothing to
        ' remove.
        If dgrow IsNot Nothing AndAlso dgrow.DataGridView Is dgStocks Then dgStocks.Rows.Remove(dgrow)
    End Sub

    ''' <summary>
    ''' Saved lists are "~" followed by a symbol for each row, so a string without "~" means nothing
    ''' was saved. Example: "~AAA~BBB" splits into "", "AAA" and "BBB", and the empty first piece is
    ''' skipped by the length check.
    ''' </summary>
    Private Sub btnRecall_Click(sender As Object, e As EventArgs) Handles btnRecall.Click
        If My.Settings.strArrFoundSyms.Contains("~") Then
            Dim arr() As String = My.Settings.strArrFoundSyms.Split("~")
            dgStocks.Rows.Clear()
            For Each str As String In arr
                If str.Length > 0 Then
                    ' The cache is emptied here, so a Find after a Recall runs the full fetching
                    ' scan.
                    lstSearchStocks = New List(Of SearchStock)

                    ' Unlike the row-selection lookup, this match is case-sensitive. The last sale
                    ' and industry shown come from the current lstStocks, not from the time the
                    ' list was saved.
                    Dim st As StockItem = lstStocks.Find(Function(x) x.xSymbol = str)
                    dgStocks.Rows.Add(New String() {st.xSymbol, st.xLastSale, st.xIndustry})

                End If
            Next
        Else
            MetroSet_UI.Forms.MetroSetMessageBox.Show(Me, "No saved lists found", "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Writes "~" plus the symbol for each grid row, the same format RunWorkerCompleted saves
    ''' automatically. An empty grid saves an empty string, which Recall then reports as no saved
    ''' list.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim str As String = ""

        For Each row As DataGridViewRow In dgStocks.Rows
            str = str + "~" + row.Cells(0).Value.ToString
        Next

        My.Settings.strArrFoundSyms = str
        My.Settings.Save()
        MetroSet_UI.Forms.MetroSetMessageBox.Show(Me, "Stock Finder list saved", "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Uses the last clicked row, or the first grid row if none was clicked. The rest matches the
    ''' double-click handler.
    ''' </summary>
    Private Sub btnView_Click(sender As Object, e As EventArgs) Handles btnView.Click
        Me.Hide()

        If dgrow Is Nothing Then
            dgrow = dgStocks.Rows(0)
        End If

        Dim cells As SpreadsheetGear.IRange
        Dim lastrw As Integer
        If dgrow.Cells(0).Value.ToString <> "" Then
            currSym = dgrow.Cells(0).Value.ToString

            StockToAdd = lstStocks.Find(Function(x) x.xSymbol.ToUpper = dgrow.Cells(0).Value.ToString.ToUpper)
            If Not StockToAdd.xName Is Nothing Then

                Form1.WorkbookView1.GetLock()
                Form1.WorkbookView1.ActiveWorkbook.Worksheets(0).Unprotect("SHEET_PASSWORD")
                cells = Form1.WorkbookView1.ActiveWorkbook.Worksheets(0).Cells
                Dim rwnum As Integer = 2
                lastrw = Form1.WorkbookView1.ActiveWorkbook.Worksheets(0).UsedRange.RowCount

                'Find next avail row or existing
                For iTmp = 2 To lastrw
                    If cells(iTmp, 0).Text.Length > 0 Then
                        If StockToAdd.xSymbol = cells(iTmp, 0).Text Then
                            rwnum = iTmp
                            Exit For
                        Else
                            rwnum = iTmp + 1
                        End If
                    Else
                        Exit For
                    End If
                Next

                cells(rwnum, 0).Value = StockToAdd.xSymbol
                cells(rwnum, 1).Value = StockToAdd.xName
                cells(rwnum, 2).Value = StockToAdd.xLastSale
                cells(rwnum, 3).Value = StockToAdd.xIndustry
                cells(rwnum, 4).Value = StockToAdd.xExchange

                cells(rwnum, 0).EntireColumn.AutoFit()
                cells(rwnum, 1).EntireColumn.AutoFit()
                cells(rwnum, 2).EntireColumn.AutoFit()
                cells(rwnum, 3).EntireColumn.AutoFit()
                cells(rwnum, 4).EntireColumn.AutoFit()

                cells(rwnum, 0).ColumnWidth = cells(rwnum, 0).ColumnWidth + 5
                cells(rwnum, 1).ColumnWidth = cells(rwnum, 1).ColumnWidth + 5
                cells(rwnum, 2).ColumnWidth = cells(rwnum, 2).ColumnWidth + 5
                cells(rwnum, 3).ColumnWidth = cells(rwnum, 3).ColumnWidth + 5
                cells(rwnum, 4).ColumnWidth = cells(rwnum, 4).ColumnWidth + 5

                Form1.WorkbookView1.ActiveWorkbook.Worksheets(0).Protect("SHEET_PASSWORD")
                currSym = StockToAdd.xSymbol
                cells(rwnum, 0).Select()

                Form1.WorkbookView1.ReleaseLock()

                GetYahooData()
                Form1.GetMyStock()

                Timer1.Start()

            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears the main window's reference to this form and removes one entry from its window list.
    ''' The entry removed is the first item with ImageIndex 0, and i ends at that item's index.
    ''' </summary>
    Private Sub frmFinder_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Form1.frmS = Nothing
        Dim i = 0
        For Each item As ListViewItem In Form1.lvWindows.Items
            If item.ImageIndex = 0 Then
                Exit For
            End If
            i = i + 1
        Next
        Form1.lvWindows.Items.RemoveAt(i)
    End Sub

    ''' <summary>
    ''' xstop is the abort flag. btnAbort sets it on the UI thread and the worker loops read it;
    ''' Find clears it before each scan.
    ''' </summary>
    Dim xstop As Boolean
    Dim scanI As Integer

    ''' <summary>
    ''' The worker reads these text boxes, check boxes and radio buttons during the scan. Disabling
    ''' pnlCrit keeps them unchanged until RunWorkerCompleted enables it again.
    ''' </summary>
    Private Sub btnFind_Click(sender As Object, e As EventArgs) Handles btnFind.Click

        My.Settings.findCloseMax = txtCloseMax.Text
        My.Settings.findCloseMin = txtCloseMin.Text
        My.Settings.findVol = txtVol.Text
        My.Settings.findLookback = txtSDays.Text
        My.Settings.findAbove = txtSAbove.Text
        My.Settings.findBelow = txtSBelow.Text
        My.Settings.findBull = rbEBull.Checked
        My.Settings.findATR = txtATR.Text
        My.Settings.Save()

        btnAbort.Enabled = True
        btnFind.Enabled = False
        ' An abort of an earlier scan is over: this scan runs until it is aborted itself.
        xstop = False
        pnlCrit.Enabled = False
        btnRecall.Enabled = False
        btnSave.Enabled = False

        BackgroundWorker1.RunWorkerAsync()

    End Sub

    ''' <summary>
    ''' Runs in one of two modes, chosen by lstSearchStocks.Count. An empty cache gives the
    ''' fetch-and-compute scan over lstStocks; a non-empty cache re-filters it. Both modes skip
    ''' symbols held in the portfolio.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        ' The portfolio workbook is locked only while reading the owned symbols, so the long scan
        ' below does not hold the lock.
        ' The owned symbols come from the open main window: on this worker thread the name Form1
        ' would give a new, hidden instance.
        Dim mainForm As Form1 = Application.OpenForms.OfType(Of Form1)().First()
        mainForm.wbPortfolio.GetLock()
        Dim Owned As New List(Of String)
        ' Reads the portfolio sheet named in settings from zero-based row 2 onward, stopping at
        ' the first blank column-0 cell. The column-1 symbol is taken as owned unless its column-8
        ' text contains "--".
        Dim cells As SpreadsheetGear.IRange = mainForm.wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells
        Dim lastrw As Integer = mainForm.wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).UsedRange.RowCount - 1
        For i = 2 To lastrw
            If cells(i, 0).Text = "" Then
                Exit For
            Else
                If Not cells(i, 8).Text.Contains("--") Then
                    Owned.Add(cells(i, 1).Text)
                End If
            End If
        Next
        mainForm.wbPortfolio.ReleaseLock()

        ' Cached mode: the values stored by an earlier fetching scan are tested against the
        ' current criteria, and nothing is downloaded.
        If lstSearchStocks.Count > 0 Then
            Dim foundCtr As Integer = 0
            Dim recCtr As Integer = 0

            Me.Invoke(Sub() dgStocks.Rows.Clear())

            Dim ignorelist As New List(Of String)

            ' The ignore list is used only when the setting contains "|". Every piece of the
            ' split, including empty ones, becomes an entry.
            If My.Settings.ignorelist.Contains("|") Then
                Dim textArr() As String = My.Settings.ignorelist.Split("|")
                ignorelist = textArr.ToList
            End If

            For Each stk In lstSearchStocks

                If xstop Then
                    Exit For
                End If

                If Owned.Contains(stk.xsym) Then
                Else
                    ' foundCtr counts the non-owned symbols examined. The window title and label
                    ' are updated through Invoke because this code runs on the worker thread.
                    foundCtr = foundCtr + 1
                    Me.Invoke(Sub()
                                  Me.Text = "Scanned: " + foundCtr.ToString + " From: " + lstSearchStocks.Count.ToString + " - Found: " + recCtr.ToString
                                  lblAdding.Text = stk.xname
                              End Sub)

                    ' Only the maximum price is checked again here. The fetching scan cached only
                    ' symbols whose price was strictly between the minimum and maximum at that
                    ' time.
                    If Not (CStr(stk.xLastSale) = "n/a") And Not ignorelist.Contains(stk.xsym) Then
                        If stk.xLastSale < txtCloseMax.Text Then
                            ' Any exception for one symbol skips it silently and the scan moves
                            ' on. That includes non-numeric criteria text and fewer stochastic
                            ' values than the lookback days.
                            Try
                                ' The cached xVolume is the volume of the last candle kept with a
                                ' positive close. The test is strictly greater than the volume
                                ' box.
                                If stk.xVolume > CInt(txtVol.Text) Then
                                    Dim passed As Boolean = False

                                    ' When both filters are ignored, every symbol reaching this
                                    ' point passes, subject only to the ATR gate below.
                                    If cbEIgnore.Checked And cbSIgnore.Checked Then
                                        passed = True
                                    End If

                                    If cbSIgnore.Checked = False Then
                                        Dim days As Integer = txtSDays.Text
                                        ' The last `days` cached oscillator values are tested as in
                                        ' the first scan, i = 1 being the latest bar.
                                        For i = 1 To days
                                            If Math.Round(CDbl(stk.xStochs(stk.xStochs.Count - i).Oscillator), 2) < txtSBelow.Text And Math.Round(CDbl(stk.xStochs(stk.xStochs.Count - i).Oscillator), 2) > txtSAbove.Text Then
                                                passed = True
                                            End If
                                        Next
                                    End If

                                    ' With both filters active, the trend test runs only for
                                    ' symbols that already passed the stochastic band, so both
                                    ' must hold. With the stochastic ignored, the trend test alone
                                    ' sets passed. Bull means EMA18 > EMA50 > EMA100 > SMA150,
                                    ' strictly; bear means the reverse.
                                    If cbEIgnore.Checked = False Then
                                        If cbSIgnore.Checked = False Then
                                            'EMA + SMA
                                            If passed Then
                                                If rbEBull.Checked Then
                                                    If stk.xEMA18 > stk.xEMA50 And stk.xEMA50 > stk.xEMA100 And stk.xEMA100 > stk.xSMA150 Then
                                                        passed = True
                                                    Else
                                                        passed = False
                                                    End If
                                                Else
                                                    If stk.xEMA18 < stk.xEMA50 And stk.xEMA50 < stk.xEMA100 And stk.xEMA100 < stk.xSMA150 Then
                                                        passed = True
                                                    Else
                                                        passed = False
                                                    End If
                                                End If
                                            End If
                                        Else
                                            If rbEBull.Checked Then
                                                If stk.xEMA18 > stk.xEMA50 And stk.xEMA50 > stk.xEMA100 And stk.xEMA100 > stk.xSMA150 Then
                                                    passed = True
                                                Else
                                                    passed = False
                                                End If
                                            Else
                                                If stk.xEMA18 < stk.xEMA50 And stk.xEMA50 < stk.xEMA100 And stk.xEMA100 < stk.xSMA150 Then
                                                    passed = True
                                                Else
                                                    passed = False
                                                End If
                                            End If
                                        End If
                                    End If

                                    ' ATR is a final gate on every path: a passing symbol is kept
                                    ' only if its latest ATR is strictly above the ATR box.
                                    If passed Then
                                        passed = False
                                        If stk.xATR > txtATR.Text Then
                                            passed = True
                                        End If
                                    End If

                                    If passed Then
                                        ' The grid row shows the symbol, the cached last sale and
                                        ' the industry looked up in lstStocks.
                                        Dim st As StockItem = lstStocks.Find(Function(x) x.xSymbol = stk.xsym)

                                        Me.Invoke(Sub() dgStocks.Rows.Add(New String() {stk.xsym, stk.xLastSale, st.xIndustry}))

                                        recCtr = recCtr + 1
                                    End If
                                End If
                            Catch ex As Exception

                            End Try
                        End If
                    End If
                End If
            Next
        Else

            ' Fetching mode: each non-owned symbol in lstStocks is downloaded, its indicators are
            ' computed, and the result is added to a fresh cache for later Finds to re-filter.
            Dim foundCtr As Integer = 0
            Dim recCtr As Integer = 0

            lstSearchStocks = New List(Of SearchStock)
            Me.Invoke(Sub() dgStocks.Rows.Clear())

            For Each stk In lstStocks
                ' On abort the partial cache is discarded and xstop cleared, so the next Find
                ' starts a full fetching scan again.
                If xstop Then
                    lstSearchStocks = New List(Of SearchStock)
                    lstSearchStocks.Clear()
                    xstop = False
                    Exit For
                End If

                If Owned.Contains(stk.xSymbol) Then
                Else
                    Dim foundstck As New SearchStock

                    foundCtr = foundCtr + 1
                    Me.Invoke(Sub()
                                  Me.Text = "Scanned: " + foundCtr.ToString + " From: " + lstStocks.Count.ToString + " - Found: " + recCtr.ToString
                                  lblAdding.Text = stk.xName
                              End Sub)

                    ' The price must be strictly between the minimum and maximum. Otherwise the
                    ' symbol is neither fetched nor cached.
                    If stk.xLastSale > txtCloseMin.Text And stk.xLastSale < txtCloseMax.Text Then
                    Else
                        GoTo nextStock
                    End If

                    Try
                        ' lstXQ_modal, dtStart and dtEnd are shared fields. The one-year window is
                        ' set in dtStart and dtEnd just before GetTiingoCandles is called, and
                        ' that call is passed only the symbol.
                        lstXQ_modal = New List(Of Quote)
                        YahooFinanceApi.Yahoo.IgnoreEmptyRows = True

                        Dim startTime As DateTime = System.DateTime.Now
                        Dim startDate As DateTime = startTime.AddYears(-1)

                        dtStart = startDate
                        dtEnd = startTime

                        Dim xtmp As List(Of candlehistory) = GetTiingoCandles(stk.xSymbol.ToUpper)

                        For Each xh In xtmp
                            ' Candles with a close of zero or less are dropped. foundstck.xVolume
                            ' ends as the volume of the last candle kept.
                            If xh.xClose > 0 Then
                                Dim xq As New Quote
                                xq.Close = xh.xClose
                                xq.Date = xh.xDate
                                xq.High = xh.xHigh
                                xq.Low = xh.xLow
                                xq.Open = xh.xOpen
                                xq.Volume = xh.xVolume

                                foundstck.xVolume = xh.xVolume
                                lstXQ_modal.Add(xq)
                            End If


                        Next
                        foundstck.xname = stk.xName
                        ' Stochastic uses the periods from settings; EMAs use 18, 50 and 100, the
                        ' SMA 150, and ATR 7. In each series the last element is the latest bar.
                        Dim stparams As IEnumerable(Of Skender.Stock.Indicators.StochResult) = Skender.Stock.Indicators.Indicator.GetStoch(lstXQ_modal, My.Settings.Stochk, My.Settings.Stochd, My.Settings.Stochs)
                        Dim emas_18 As IEnumerable(Of Skender.Stock.Indicators.EmaResult) = Skender.Stock.Indicators.Indicator.GetEma(lstXQ_modal, 18)
                        Dim emas_50 As IEnumerable(Of Skender.Stock.Indicators.EmaResult) = Skender.Stock.Indicators.Indicator.GetEma(lstXQ_modal, 50)
                        Dim emas_100 As IEnumerable(Of Skender.Stock.Indicators.EmaResult) = Skender.Stock.Indicators.Indicator.GetEma(lstXQ_modal, 100)
                        Dim smas_150 As IEnumerable(Of Skender.Stock.Indicators.SmaResult) = Skender.Stock.Indicators.Indicator.GetSma(lstXQ_modal, 150, False)
                        Dim atr As IEnumerable(Of Skender.Stock.Indicators.AtrResult) = Skender.Stock.Indicators.Indicator.GetAtr(lstXQ_modal, 7)

                        ' The latest values are cached so a later Find can filter without
                        ' refetching. An empty quote list makes these lookups throw, and the Catch
                        ' skips the symbol.
                        foundstck.xDate = stparams(stparams.Count - 1).Date
                        foundstck.xStochLast = stparams(stparams.Count - 1).Oscillator
                        foundstck.xStochs = stparams.ToList()
                        foundstck.xATR = atr(atr.Count - 1).Atr
                        foundstck.xEMA18 = emas_18(emas_18.Count - 1).Ema
                        foundstck.xEMA50 = emas_50(emas_50.Count - 1).Ema
                        foundstck.xEMA100 = emas_100(emas_100.Count - 1).Ema
                        foundstck.xSMA150 = smas_150(smas_150.Count - 1).Sma
                        foundstck.xsym = stk.xSymbol
                        foundstck.xLastSale = stk.xLastSale

                        ' The stock is cached before the volume and indicator tests. A later
                        ' cached scan with different criteria can therefore include it.
                        lstSearchStocks.Add(foundstck)

                        ' Volume is taken from the latest kept quote and must be strictly above
                        ' the volume box.
                        If lstXQ_modal(lstXQ_modal.Count - 1).Volume > CInt(txtVol.Text) Then
                            Dim passed As Boolean = False

                            If cbEIgnore.Checked And cbSIgnore.Checked Then
                                passed = True
                            End If

                            If cbSIgnore.Checked = False Then
                                Dim days As Integer = txtSDays.Text
                                For i = 1 To days
                                    ' The last `days` oscillator values are tested, with i = 1
                                    ' being the latest bar. Both ends of the band are exclusive
                                    ' after rounding to 2 places. Example: days = 2, above 20,
                                    ' below 34, latest two values 40.00 and 25.00 gives passed =
                                    ' True.
                                    If Math.Round(CDbl(stparams(stparams.Count - i).Oscillator), 2) < txtSBelow.Text And Math.Round(CDbl(stparams(stparams.Count - i).Oscillator), 2) > txtSAbove.Text Then
                                        passed = True
                                    End If

                                Next

                            End If

                            ' Same combination as in cached mode. With both filters active, the
                            ' trend order is checked only after the stochastic band passed. With
                            ' the stochastic ignored, the trend order alone decides.
                            If cbEIgnore.Checked = False Then
                                If cbSIgnore.Checked = False Then
                                    'EMA + SMA
                                    If passed Then
                                        If rbEBull.Checked Then
                                            If emas_18(emas_18.Count - 1).Ema > emas_50(emas_50.Count - 1).Ema And
                                        emas_50(emas_50.Count - 1).Ema > emas_100(emas_100.Count - 1).Ema And
                                        emas_100(emas_100.Count - 1).Ema > smas_150(smas_150.Count - 1).Sma Then
                                                passed = True
                                            Else
                                                passed = False
                                            End If
                                        Else
                                            If emas_18(emas_18.Count - 1).Ema < emas_50(emas_50.Count - 1).Ema And
                                        emas_50(emas_50.Count - 1).Ema < emas_100(emas_100.Count - 1).Ema And
                                        emas_100(emas_100.Count - 1).Ema < smas_150(smas_150.Count - 1).Sma Then
                                                passed = True
                                            Else
                                                passed = False
                                            End If
                                        End If
                                    End If
                                Else
                                    If rbEBull.Checked Then
                                        If emas_18(emas_18.Count - 1).Ema > emas_50(emas_50.Count - 1).Ema And
                                        emas_50(emas_50.Count - 1).Ema > emas_100(emas_100.Count - 1).Ema And
                                        emas_100(emas_100.Count - 1).Ema > smas_150(smas_150.Count - 1).Sma Then
                                            passed = True
                                        Else
                                            passed = False
                                        End If
                                    Else
                                        If emas_18(emas_18.Count - 1).Ema < emas_50(emas_50.Count - 1).Ema And
                                        emas_50(emas_50.Count - 1).Ema < emas_100(emas_100.Count - 1).Ema And
                                        emas_100(emas_100.Count - 1).Ema < smas_150(smas_150.Count - 1).Sma Then
                                            passed = True
                                        Else
                                            passed = False
                                        End If
                                    End If
                                End If
                            End If

                            If passed Then
                                passed = False
                                ' Final ATR gate: the latest 7-period ATR must be strictly above
                                ' the ATR box.
                                If atr(atr.Count - 1).Atr > txtATR.Text Then
                                    passed = True
                                End If
                            End If

                            If passed Then
                                Dim st As StockItem = lstStocks.Find(Function(x) x.xSymbol = stk.xSymbol)

                                ' Unlike cached mode, the last sale shown here comes from
                                ' lstStocks.
                                Me.Invoke(Sub()
                                              dgStocks.Rows.Add(New String() {stk.xSymbol, st.xLastSale, st.xIndustry})
                                          End Sub)

                                recCtr = recCtr + 1
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                End If

' Price-band misses jump here, skipping the fetch and leaving the counters unchanged except
' foundCtr.
nextStock:
            Next
        End If
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after either scan mode ends, finished or aborted. It re-enables the
    ''' controls that Find disabled.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        btnView.Enabled = True
        btnFind.Enabled = True
        btnAbort.Enabled = False
        pnlCrit.Enabled = True
        btnIgnore.Enabled = True
        btnRecall.Enabled = True
        btnSave.Enabled = True

        ' The grid symbols are saved automatically in the same "~" format as btnSave, so Recall
        ' can restore the last scan's results.
        Dim str As String = ""

        For Each row As DataGridViewRow In dgStocks.Rows
            str = str + "~" + row.Cells(0).Value.ToString
        Next

        My.Settings.strArrFoundSyms = str
        My.Settings.Save()
        MetroSet_UI.Forms.MetroSetMessageBox.Show(Me, "Stock Finder list saved", "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

End Class
