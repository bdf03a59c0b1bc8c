' Event handlers and commands for the main form, acting on two spreadsheet views: WorkbookView1
' holds the watchlist on sheet 0, and wbPortfolio holds portfolio trade records on its other
' sheets. Selecting a row in either view updates the shared fields currSym, activeRow and
' activeRowportfolio, opens trade history when that window is open, and starts tmrFetchData. The
' remove, move and report commands then act on those fields. Every edit takes the view's lock and
' releases it afterwards, and unprotects the watchlist sheet only while changing it. After an
' edit, the watchlist is saved and the stock list and ticker are rebuilt.
Imports System.ComponentModel
Imports System.IO
Imports System.Net
Imports MarketInvestorPro.ML_NET_Stock_Prediction
Imports MetroSet_UI.Forms
Imports RestSharp
Imports Skender.Stock.Indicators
Imports SpreadsheetGear
Imports SpreadsheetGear.Advanced.Cells
Imports SpreadsheetGear.Drawing.Charts
Imports SpreadsheetGear.Styles
Imports SpreadsheetGear.Windows.Forms
Imports CefSharp

Partial Public Class Form1


    ''' <summary>
    ''' Handles selection changes in the watchlist view, where rows 0 and 1 are headers, column 0
    ''' holds the symbol and column 4 the exchange. It records the selected symbol in uppercase,
    ''' fills the history window with matching portfolio trades when it is open, and does the
    ''' heavier refresh only when the symbol differs from the previous currSym.
    ''' </summary>
    Private Sub WorkbookView1_RangeSelectionChanged(sender As Object, e As RangeSelectionChangedEventArgs) Handles WorkbookView1.RangeSelectionChanged
        ' The lock is held until the end of the method, so the history scan below nests a
        ' wbPortfolio lock inside it.
        WorkbookView1.GetLock()
        Dim ws As SpreadsheetGear.IRange = WorkbookView1.ActiveWorkbook.Worksheets(0).Cells
        Dim chgSymbol As String = ""
        Dim strExchange As String = ""
        Dim symChanged As Boolean = False


        ' Rows 0 and 1 are headers and a blank symbol cell means the end of the list, so both
        ' cases leave the selection with no effect.
        If e.RangeSelection.Row > 1 Then
            If Not ws(e.RangeSelection.Row, 0).Text = "" Then

                chgSymbol = ws(e.RangeSelection.Row, 0).Text
                strExchange = ws(e.RangeSelection.Row, 4).Text

                ' The change test compares in uppercase, so moving between two rows with the same
                ' symbol in different case does not refetch data.
                If Not currSym = chgSymbol.ToUpper Then
                    symChanged = True
                End If
                currSym = chgSymbol.ToUpper

                activeRow = e.RangeSelection.Row

                btnSelectedStock.Text = chgSymbol.ToUpper

                ' When the history window is open, every portfolio sheet is searched for rows
                ' whose symbol matches. Three parallel lists are built with one entry per trade,
                ' in sheet and row order: x holds the date, y the action and z the tilde-joined
                ' figures.
                If historyopen Then
                    If currSym = Nothing Then
                        MetroSetMessageBox.Show(Me, "No trade selected", "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return
                    End If
                    Dim blnFoundRows As Boolean = False

                    wbPortfolio.GetLock()

                    Dim wsPort As SpreadsheetGear.IRange = wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells

                    Dim x As New List(Of String)
                    Dim y As New List(Of String)
                    Dim z As New List(Of String)

                    ' Sheet 0 is skipped because the loop starts at index 1. Rows run from 2 to
                    ' UsedRange.RowCount - 1, so the last used row is not visited.
                    For intSheetCtr = 1 To wbPortfolio.ActiveWorkbook.Worksheets.Count - 1
                        wsPort = wbPortfolio.ActiveWorkbook.Worksheets(intSheetCtr).Cells
                        For portfolioCtr = 2 To wbPortfolio.ActiveWorkbook.Worksheets(intSheetCtr).UsedRange.RowCount - 1
                            If wsPort(portfolioCtr, 1).Text = currSym Then
                                If wsPort(portfolioCtr, 1).Text.Length > 0 Then
                                    ' A "--" in column 8 marks a sold position, so the sold date
                                    ' from column 10 is appended after a tilde; for example
                                    ' "d1~d2". Otherwise the entry is the date from column 0
                                    ' alone.
                                    If wsPort(portfolioCtr, 8).Text = "--" Then
                                        Dim curritem As String = wsPort(portfolioCtr, 0).Text & "~" & wsPort(portfolioCtr, 10).Text
                                        x.Add(curritem)
                                        blnFoundRows = True
                                    Else
                                        Dim curritem As String = wsPort(portfolioCtr, 0).Text
                                        x.Add(curritem)
                                        blnFoundRows = True
                                    End If
                                    y.Add(wsPort(portfolioCtr, 13).Text)
                                    ' The seven fields are columns 5, 6, 7, 9, 11, 12 and 13,
                                    ' joined in that order. The consumer splits on "~", so a tilde
                                    ' inside any cell would shift the fields.
                                    z.Add(wsPort(portfolioCtr, 5).Text & "~" & wsPort(portfolioCtr, 6).Text & "~" & wsPort(portfolioCtr, 7).Text & "~" & wsPort(portfolioCtr, 9).Text & "~" & wsPort(portfolioCtr, 11).Text & "~" & wsPort(portfolioCtr, 12).Text & "~" & wsPort(portfolioCtr, 13).Text)
                                Else
                                    Exit For
                                End If
                            End If
                        Next
                    Next

                    wbPortfolio.ReleaseLock()

                    ' x, z and y are passed in that order, which differs from the order in which
                    ' they were declared.
                    If blnFoundRows Then
                        frmHistorical.SetNew(currSym, x, z, y)
                    Else
                        MetroSetMessageBox.Show(Me, "No previous trades found", "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If

                ' Only a real symbol change clears skipPredictionUpdate, and only while the
                ' prediction window exists.
                If symChanged = True Then
                    If Not frmml Is Nothing Then
                        skipPredictionUpdate = False
                    End If

                    Try
                        ' If lstStocks has no matching entry, Find returns Nothing and the
                        ' property access throws. The empty Catch then leaves strHTMLStock and the
                        ' chart window on the previous symbol.
                        currStock = lstStocks.Find(Function(x) x.xSymbol = currSym)
                        Dim txtSym As String = currStock.xSymbol.ToUpper

                        ' A caret in the symbol is rewritten for the chart string. For example,
                        ' exchange "nyse" and symbol "XYZ^B" give strHTMLStock "NYSE:XYZ/PB".
                        If txtSym.Contains("^") Then
                            txtSym = txtSym.Replace("^", "/P")
                        End If

                        strHTMLStock = currStock.xExchange.ToUpper & ":" & txtSym

                        ' The chart window is refreshed only while it is open; otherwise
                        ' strHTMLStock is just kept for later use.
                        If frmTDViewOpen Then
                            frmTVTechIndicators.strIn = strHTMLStock
                            frmTDView.SetStockHTML()
                        End If
                    Catch ex As Exception

                    End Try

                    ' An empty currSym never starts tmrFetchData.
                    If Not currSym = "" Then
                        tmrFetchData.Start()
                    End If
                End If
            End If
        End If
        WorkbookView1.ReleaseLock()
    End Sub

    ''' <summary>
    ''' Handles selection changes in the portfolio view, where column 0 holds the trade date and
    ''' column 1 the symbol. If the symbol also has a watchlist row, that row is selected instead.
    ''' Only symbols missing from the watchlist get their history loaded here.
    ''' </summary>
    Private Sub wbPortfolio_RangeSelectionChanged(sender As Object, e As RangeSelectionChangedEventArgs) Handles wbPortfolio.RangeSelectionChanged
        ' The price label and up/down arrow are reset to the neutral state before anything else.
        lblStockPrice.ForeColor = System.Drawing.Color.Black
        picUpDown.Image = My.Resources.bigeq

        ' wbPortfolio is locked again further down while this lock is still held, and both views
        ' stay locked until the end.
        wbPortfolio.GetLock()
        WorkbookView1.GetLock()

        If e.RangeSelection.Row > 1 Then

            ' A selected row with a blank date is stored as -1, which the remove command treats as
            ' nothing to delete.
            If Not wbPortfolio.ActiveWorkbook.ActiveWorksheet.Cells(e.RangeSelection.Row, 0).Text = "" Then
                activeRowportfolio = e.RangeSelection.Row
            Else
                activeRowportfolio = -1
            End If

            Dim ws As SpreadsheetGear.IRange = wbPortfolio.ActiveWorkbook.ActiveWorksheet.Cells

            ' currPortfolioSym is read even when the date cell is blank, so it may be empty.
            currPortfolioSym = ws(e.RangeSelection.Row, 1).Text

            ' During startup the watchlist selection keeps ownership of currSym, so selecting a
            ' portfolio row does not override it.
            If isStartup = False Then
                currSym = currPortfolioSym
            End If

            Dim symFound As Boolean = False

            If e.RangeSelection.Row > 1 Then
                If Not ws(e.RangeSelection.Row, 0).Text = "" Then

                    ' The search is a linear scan over the watchlist's active sheet, comparing
                    ' column 0 with the portfolio symbol. The first match stops it.
                    For rowCtr = 2 To WorkbookView1.ActiveWorkbook.ActiveWorksheet.UsedRange.RowCount - 1
                        If WorkbookView1.ActiveWorkbook.ActiveWorksheet.Cells(rowCtr, 0).Text = ws(e.RangeSelection.Row, 1).Text Then
                            ' Selecting the watchlist row moves the watchlist selection to this
                            ' symbol.
                            WorkbookView1.ActiveWorkbook.ActiveWorksheet.Cells(rowCtr, 0).Select()
                            symFound = True
                            Exit For
                        End If
                    Next

                End If
            End If

            ' This history scan is the same walk as in the watchlist handler, keyed on
            ' currPortfolioSym. Sheet 0 is skipped and each sheet's last used row is not read.
            If symFound = False Then

                If historyopen Then
                    Dim blnFoundRows As Boolean = False

                    wbPortfolio.GetLock()

                    Dim x As New List(Of String) 'date & time
                    Dim y As New List(Of String) 'Action
                    Dim z As New List(Of String) 'Qty~Price~Cash Value~Avg Price~Profit Loss~Returns (%)

                    For intSheetCtr = 1 To wbPortfolio.ActiveWorkbook.Worksheets.Count - 1
                        ws = wbPortfolio.ActiveWorkbook.Worksheets(intSheetCtr).Cells
                        For portfolioCtr = 2 To wbPortfolio.ActiveWorkbook.Worksheets(intSheetCtr).UsedRange.RowCount - 1
                            If ws(portfolioCtr, 1).Text = currPortfolioSym Then
                                If ws(portfolioCtr, 1).Text.Length > 0 Then

                                    If ws(portfolioCtr, 8).Text = "--" Then 'add position SOLD date
                                        Dim curritem As String = ws(portfolioCtr, 0).Text & "~" & ws(portfolioCtr, 10).Text
                                        x.Add(curritem)
                                        blnFoundRows = True
                                    Else
                                        Dim curritem As String = ws(portfolioCtr, 0).Text
                                        x.Add(curritem)
                                        blnFoundRows = True
                                    End If

                                    ' The action in column 13 goes to y and is also the last field
                                    ' of the z entry.
                                    y.Add(ws(portfolioCtr, 13).Text)
                                    z.Add(ws(portfolioCtr, 5).Text & "~" & ws(portfolioCtr, 6).Text & "~" & ws(portfolioCtr, 7).Text & "~" & ws(portfolioCtr, 9).Text & "~" & ws(portfolioCtr, 11).Text & "~" & ws(portfolioCtr, 12).Text & "~" & ws(portfolioCtr, 13).Text)
                                Else
                                    Exit For
                                End If
                            End If
                        Next
                    Next

                    wbPortfolio.ReleaseLock()

                    If blnFoundRows Then
                        frmHistorical.SetNew(currPortfolioSym, x, z, y)
                    Else
                        MetroSetMessageBox.Show(Me, "No previous trades found", "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If
            End If

            ' tmrFetchData starts on every selection of a data row, even when the symbol is
            ' unchanged.
            If Not currSym = "" Then
                tmrFetchData.Start()
            End If
        End If
        ' The locks are released in the reverse order of acquisition.
        WorkbookView1.ReleaseLock()
        wbPortfolio.ReleaseLock()
    End Sub

    ''' <summary>
    ''' Saves the watchlist workbook to its current file under the view lock. After the report's
    ''' SaveAs calls, that file is the data file.
    ''' </summary>
    Public Sub SaveMe()
        WorkbookView1.GetLock()
        WorkbookView1.ActiveWorkbook.Save()
        WorkbookView1.ReleaseLock()
    End Sub


    ''' <summary>
    ''' Removes the current symbol from the watchlist or the selected trade from the portfolio,
    ''' depending on activeTab. Both paths ask for confirmation and end by calling
    ''' SetWatchlistMatches.
    ''' </summary>
    Private Sub btnRemStock_Click(sender As Object, e As EventArgs) Handles btnRemStock.Click

        If activeTab = "Watchlist" Then

            Dim dr2 As DialogResult
            dr2 = MetroSetMessageBox.Show(Me, "Are you sure you want to remove this stock item (" & currSym & ")?", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Select Case dr2
                Case DialogResult.No
                    MetroSetMessageBox.Show(Me, "Operation Cancelled", "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Case DialogResult.Yes
                    'do nothing, continue on loading
            End Select

            ' The portfolio's named sheet is checked for the symbol. Each row without "--" in
            ' column 8 counts as an open trade and gets its own extra confirmation, so several
            ' open rows ask several times.
            wbPortfolio.GetLock()

            For rCtr As Integer = 2 To wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).UsedRange.RowCount - 1
                If wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(rCtr, 1).Text = currSym Then
                    If Not wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(rCtr, 8).Text.Contains("--") Then
                        Dim dr As DialogResult
                        dr = MetroSetMessageBox.Show(Me, currSym & " is currently an open trade in Portfolio, are you sure you want to remove it from the Watchlist?", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                        Select Case dr
                            Case DialogResult.No
                                MetroSetMessageBox.Show(Me, "Operation Cancelled", "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                ' This cancel path is the only early exit while the portfolio lock
                                ' is held, so it must release the lock before leaving.
                                wbPortfolio.ReleaseLock()
                                Exit Sub
                            Case DialogResult.Yes
                                'do nothing, continue on loading
                        End Select
                    End If
                End If
            Next

            wbPortfolio.ReleaseLock()

            WorkbookView1.GetLock()

            ' The watchlist sheet is protected, so it is unprotected for the row delete and
            ' protected again right after.
            WorkbookView1.ActiveWorkbook.Worksheets(0).Unprotect("SHEET_PASSWORD")

            Dim ws As SpreadsheetGear.IRange = WorkbookView1.ActiveWorkbook.Worksheets(0).Cells
            Dim c As Integer
            ' The loop deletes the first row whose symbol matches and stops at the first blank
            ' symbol cell. If neither happens, c ends at UsedRange.RowCount + 1.
            For c = 2 To WorkbookView1.ActiveWorkbook.Worksheets(0).UsedRange.RowCount
                If ws(c, 0).Text = currSym Then
                    ws(c, 0).EntireRow.Delete(DeleteShiftDirection.Up)
                    Exit For
                Else
                    If ws(c, 0).Text.Length = 0 Then
                        Exit For
                    End If
                End If
            Next

            ' The selection moves to the row above where the scan stopped. When c is 2, the first
            ' data row is left as it is.
            If Not c <= 2 Then
                ws(c - 1, 0).Select()
            End If

            WorkbookView1.ActiveWorkbook.Worksheets(0).Protect("SHEET_PASSWORD")
            WorkbookView1.ReleaseLock()

            ' The file is saved first, then the stock list is reloaded from the sheet, then the
            ' ticker is rebuilt from it.
            SaveMe()
            GetMyStock()
            'ticker must have 12 stocks, 
            If c < 13 Then
                ' The ticker is rebuilt only when the scan stopped at row 12 or earlier. For
                ' example, c = 5 rebuilds it and c = 20 does not.
                GenTicker()
            End If
        End If

        If activeTab = "Portfolio" Then
            ' Rows 0 and 1 are headers and -1 marks a row with a blank date: no trade to remove.
            If activeRowportfolio < 2 Then Exit Sub
            'Do you want to delete this here
            Dim al As DialogResult
            al = MetroSetMessageBox.Show(Me, "Are you sure you want to remove this stock record item (" & currSym & ")?", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Select Case al
                Case DialogResult.No
                    MetroSetMessageBox.Show(Me, "Operation Cancelled", "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Case DialogResult.Yes
                    'do nothing, continue on loading
            End Select

            wbPortfolio.GetLock()

            Dim ws As SpreadsheetGear.IRange = wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells

            ' Chart images for a trade sit under images\charts\<symbol>\<date>, taken from columns
            ' 1 and 0 of the row. That folder and everything in it is deleted before the row goes.
            Dim dPath As String = Application.StartupPath & "\images\charts\" & ws(activeRowportfolio, 1).Text & "\" & ws(activeRowportfolio, 0).Text
            If My.Computer.FileSystem.DirectoryExists(dPath) Then
                My.Computer.FileSystem.DeleteDirectory(dPath, FileIO.DeleteDirectoryOption.DeleteAllContents)
            End If


            ' Deleting the row shifts the rows below up, so the trade that followed now sits at
            ' activeRowportfolio.
            ws(activeRowportfolio, 0).EntireRow.Delete(DeleteShiftDirection.Up)

            ' Because activeRowportfolio is at least 2, the row above is at least 1, so this
            ' Select never goes below row 1.
            ws(activeRowportfolio - 1, 0).Select()


            wbPortfolio.ReleaseLock()

            ' UpdateAssets runs after the lock is released.
            UpdateAssets()
        End If

        ' This runs after either branch, and also when activeTab is neither value.
        SetWatchlistMatches()

    End Sub

    ''' <summary>
    ''' Reports whether a web request succeeds by opening a read stream to a public site. Any
    ''' exception, such as a DNS or network error, gives False. The response is never read, and the
    ''' Using blocks close it.
    ''' </summary>
    Function CheckForInternetConnection() As Boolean
        Try
            Using client = New WebClient()
                Using stream = client.OpenRead("http://www.google.com")
                    Return True
                End Using
            End Using
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Moves the selected watchlist row up by one place. Rows 0 and 1 are headers, so row 2 is the
    ''' top. After a move, the watchlist is saved and the stock list and ticker are rebuilt.
    ''' </summary>
    Private Sub btnMoveUp_Click(sender As Object, e As EventArgs) Handles btnMoveUp.Click
        If activeRow >= 3 Then

            ' Moving row 3 up is the same as moving row 2 down. So activeRow is set to 2, the
            ' move-down handler swaps the two rows, and row 2 is then selected.
            If activeRow = 3 Then
                activeRow = 2
                btnMoveDown.PerformClick()

                WorkbookView1.GetLock()
                WorkbookView1.ActiveWorkbook.Worksheets(0).Unprotect("SHEET_PASSWORD")

                Dim ws As SpreadsheetGear.IRange = WorkbookView1.ActiveWorkbook.Worksheets(0).Cells
                ws(2, 0).Select()

                WorkbookView1.ActiveWorkbook.Worksheets(0).Protect("SHEET_PASSWORD")
                WorkbookView1.ReleaseLock()
            Else
                ' For lower rows, the swap works by inserting a blank row above the previous row
                ' and copying the five columns of the selected row into it. The selected row is
                ' then deleted.
                WorkbookView1.GetLock()
                WorkbookView1.ActiveWorkbook.Worksheets(0).Unprotect("SHEET_PASSWORD")

                Dim ws As SpreadsheetGear.IRange = WorkbookView1.ActiveWorkbook.Worksheets(0).Cells
                For r = 2 To WorkbookView1.ActiveWorkbook.Worksheets(0).UsedRange.RowCount
                    If ws(r, 0).Text = currSym Then
                        ' Example with activeRow = 5: a row is inserted at 4, the old row 4 shifts
                        ' to 5 and the selected row shifts to 6. Row 6 is copied into row 4 and
                        ' then deleted, which leaves the selected stock at 4 and the former row 4
                        ' at 5.
                        ws(activeRow - 1, 0).EntireRow.Insert(InsertShiftDirection.Down)
                        ws(activeRow - 1, 0).Value = ws(activeRow + 1, 0).Text
                        ws(activeRow - 1, 1).Value = ws(activeRow + 1, 1).Text
                        ws(activeRow - 1, 2).Value = ws(activeRow + 1, 2).Text
                        ws(activeRow - 1, 3).Value = ws(activeRow + 1, 3).Text
                        ws(activeRow - 1, 4).Value = ws(activeRow + 1, 4).Text

                        ws(activeRow + 1, 0).EntireRow.Delete(DeleteShiftDirection.Up)
                        Exit For
                    End If
                Next

                ' The selection follows the moved stock to activeRow - 1. That fires the selection
                ' handler, which updates activeRow.
                ws(activeRow - 1, 0).Select()

                WorkbookView1.ActiveWorkbook.Worksheets(0).Protect("SHEET_PASSWORD")
                WorkbookView1.ReleaseLock()

                SaveMe()
                GetMyStock()
                GenTicker()
            End If
        Else
            MetroSetMessageBox.Show(Me, "This is the top of the list already", "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected watchlist row down one place by inserting a blank row below its
    ''' neighbour, copying columns 0 to 4 into it, and deleting the original.
    ''' </summary>
    Private Sub btnMoveDown_Click(sender As Object, e As EventArgs) Handles btnMoveDown.Click
        WorkbookView1.GetLock()
        WorkbookView1.ActiveWorkbook.Worksheets(0).Unprotect("SHEET_PASSWORD")

        Dim ws As SpreadsheetGear.IRange = WorkbookView1.ActiveWorkbook.Worksheets(0).Cells
        ' A blank symbol in the next row means the selected row is last. The sheet is protected
        ' again and unlocked before the message returns.
        If ws(activeRow + 1, 0).Text.Length = 0 Then
            MetroSetMessageBox.Show(Me, "This is the bottom of the list already", "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Information)

            WorkbookView1.ActiveWorkbook.Worksheets(0).Protect("SHEET_PASSWORD")
            WorkbookView1.ReleaseLock()
        Else
            ' The loop only confirms that currSym is on the sheet. The copying itself is
            ' positioned by activeRow, so the two are assumed to point to the same row.
            For r = 2 To WorkbookView1.ActiveWorkbook.Worksheets(0).UsedRange.RowCount
                If ws(r, 0).Text = currSym Then
                    ' Example with activeRow = 5: a row is inserted at 7 and receives row 5's
                    ' columns. Row 5 is then deleted, so the copy shifts up to 6 and the former
                    ' row 6 moves to 5.
                    ws(activeRow + 2, 0).EntireRow.Insert(InsertShiftDirection.Down)
                    ws(activeRow + 2, 0).Value = ws(activeRow, 0).Text
                    ws(activeRow + 2, 1).Value = ws(activeRow, 1).Text
                    ws(activeRow + 2, 2).Value = ws(activeRow, 2).Text
                    ws(activeRow + 2, 3).Value = ws(activeRow, 3).Text
                    ws(activeRow + 2, 4).Value = ws(activeRow, 4).Text

                    ws(activeRow, 0).EntireRow.Delete(DeleteShiftDirection.Up)
                    Exit For
                End If
            Next

            ' The moved stock now sits at activeRow + 1 and is selected there.
            ws(activeRow + 1, 0).Select()
            WorkbookView1.ActiveWorkbook.Worksheets(0).Protect("SHEET_PASSWORD")
            WorkbookView1.ReleaseLock()

            SaveMe()
            GetMyStock()
            GenTicker()
        End If
    End Sub

    ''' <summary>
    ''' Builds the ticker strip's symbol list and loads it into the embedded browser. The list
    ''' starts with two fixed index entries, then adds watchlist rows in order until the first blank
    ''' symbol.
    ''' </summary>
    Public Sub GenTicker()

        WorkbookView1.GetLock()
        Dim ws As SpreadsheetGear.IRange = WorkbookView1.ActiveWorkbook.Worksheets(0).Cells

        Dim lstSymbols As New List(Of StockItem)

        ' The two fixed entries always come first, so they take 2 of the 12 ticker places. That
        ' leaves room for at most 10 watchlist symbols.
        Dim stkObj1 As New StockItem
        stkObj1.xSymbol = "SPXUSD"
        stkObj1.xName = "S&P 500"
        stkObj1.xExchange = "FOREXCOM"
        lstSymbols.Add(stkObj1)

        stkObj1 = New StockItem
        stkObj1.xSymbol = "NSXUSD"
        stkObj1.xName = "Nasdaq 100"
        stkObj1.xExchange = "FOREXCOM"
        lstSymbols.Add(stkObj1)

        For r = 2 To WorkbookView1.ActiveWorkbook.Worksheets(0).UsedRange.RowCount
            If ws(r, 0).Text.Length > 0 Then
                Dim stkObj As New StockItem
                stkObj.xSymbol = ws(r, 0).Text
                stkObj.xName = ws(r, 1).Text
                stkObj.xExchange = ws(r, 4).Text
                lstSymbols.Add(stkObj)
            Else
                Exit For
            End If
        Next

        WorkbookView1.ReleaseLock()

        ' x holds a double-quote character, used to build JSON-style entries by concatenation.
        Dim x As String = ControlChars.Quote

        Dim symbolist As String = ""
        Dim ctr2 As Integer = 0
        For Each item As StockItem In lstSymbols
            ' Each entry has the form {"proName":"EXCHANGE:SYMBOL","title":"Name"}, and each is
            ' followed by a comma and starts on a new line. Names containing quotes are not
            ' escaped.
            symbolist = symbolist & vbNewLine & "{" & x & "proName" & x & ":" & x & item.xExchange & ":" & item.xSymbol & x & "," & x & "title" & x & ":" & x & item.xName & x & "},"
            ctr2 = ctr2 + 1
            ' The loop stops after 12 entries, whatever the length of the watchlist.
            If ctr2 = 12 Then
                Exit For
            End If
        Next
        ' This removes the trailing comma. The list is never empty because the two fixed entries
        ' are always added.
        symbolist = symbolist.Substring(0, symbolist.Length - 1)

        ' htmlTicker is a template, and its XXXMASTER placeholder is replaced by the entry list.
        Dim normalHTML As String = htmlTicker.Replace("XXXMASTER", symbolist)


        ' LoadHtml replaces whatever the ticker browser showed before.
        xbticker.LoadHtml(normalHTML)
    End Sub

    Private Sub btnInfo_Click(sender As Object, e As EventArgs) Handles btnInfo.Click
        Dim x As New frmInfo
        x.ShowDialog()
    End Sub

    ''' <summary>
    ''' After confirmation, this launches the updater with the application folder as a quoted
    ''' argument, so paths with spaces survive. It then closes the form.
    ''' </summary>
    Private Sub btnAppUpdate_Click(sender As Object, e As EventArgs) Handles btnAppUpdate.Click

        Dim dr2 As DialogResult
        dr2 = MetroSetMessageBox.Show(Me, "MiPro will now be closed temporarily to check for updates and to install them if you should choose to. The application will restart automatically after updates are installed. Would you like to continue (no data will be lost)?", "Confirm Update Check", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        Select Case dr2
            Case DialogResult.No
                MetroSetMessageBox.Show(Me, "Operation Cencelled", "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Case DialogResult.Yes
                'do nothing, continue on loading
        End Select

        Shell(Application.StartupPath & "\Updater\miproupdate.exe """ & Application.StartupPath & """", AppWinStyle.NormalFocus)
        ' Closing runs Form1_FormClosing, so the license is released and both workbooks are saved
        ' before the updater takes over.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Unless exitwithoutsaving is set, this releases the license session when licensed and then
    ''' saves both workbooks to their current files.
    ''' </summary>
    Private Sub Form1_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If exitwithoutsaving = False Then
            If isLicensed Then
                ' The license can only be returned with a working connection. Without one, the
                ' user is told, and the workbooks are still saved.
                If Not CheckForInternetConnection() Then
                    MetroSetMessageBox.Show(Me, "Could not release CumulusGate license - no internet connection could be established. Launch this app again once internet could be established so that the license may be returned when closing it again afterwards.", "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    xlic.CloseLicenseSession()
                End If
            End If

            WorkbookView1.GetLock()
            WorkbookView1.ActiveWorkbook.Save()
            WorkbookView1.ReleaseLock()

            wbPortfolio.GetLock()
            wbPortfolio.ActiveWorkbook.Save()
            wbPortfolio.ReleaseLock()
        End If

    End Sub

    ''' <summary>
    ''' After the form has closed, a separate cleanup program is started from the application
    ''' folder.
    ''' </summary>
    Private Sub Form1_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Process.Start(Application.StartupPath & "\AppCleanup.exe")
    End Sub

    ''' <summary>
    ''' Keeps a single prediction window. The first click creates it, shows the wait picture, and
    ''' adds an entry with image 3 to lvWindows. Later clicks just bring the existing window to the
    ''' front.
    ''' </summary>
    Private Sub btnPredict_Click(sender As Object, e As EventArgs) Handles btnPredict.Click
        If frmml Is Nothing Then
            picWait.Visible = True

            Dim xNew As New ML_Predict
            frmml = xNew
            lvFrmml = New ListViewItem
            lvFrmml.ImageIndex = 3
            lvFrmml.ToolTipText = "Prediction"
            lvWindows.Items.Add(lvFrmml)
            frmml.Show()
        Else
            frmml.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' The license dialog is modal, so isLicensed is read only after it closes. A licensed result
    ''' enables the ribbon panels and the main tab, shows the license data in the title, and starts
    ''' tmrStart.
    ''' </summary>
    Private Sub btnLicense_Click(sender As Object, e As EventArgs) Handles btnLicense.Click
        Dim x As New frmLicense
        x.ShowDialog()

        If isLicensed = True Then
            rbpAnalysis.Enabled = True
            rbpReport.Enabled = True
            rbpWatch.Enabled = True
            tabMain.Enabled = True

            Me.Text = "MiPro   |   Ver: " & My.Settings.AppVer & "   |   " & licensedat
            tmrStart.Start()
        Else
            Me.Text = "MiPro   |   Ver: " & My.Settings.AppVer & "   |   Not Licensed"
        End If
    End Sub

    Private Sub btnTutorial_Click(sender As Object, e As EventArgs) Handles btnTutorial.Click
        Dim x As New frmTutorial
        x.Show()
    End Sub

    ''' <summary>
    ''' Exports the active tab's workbook to a file the user picks.
    ''' </summary>
    Private Sub btnReport_Click(sender As Object, e As EventArgs) Handles btnReport.Click

        SaveFileDialog1.Filter = "XLSX Files (*.xlsx*)|*.xlsx"

        If activeTab = "Watchlist" Then
            ' The default name joins year, month and day without padding, so the date part can
            ' vary in length.
            SaveFileDialog1.FileName = "My Watchlist " & DateTime.Now.Year & DateTime.Now.Month & DateTime.Now.Day & ".xlsx"

            WorkbookView1.GetLock()

            ' The sheet is unprotected before the dialog opens, so both saved copies are written
            ' unprotected. Protection is restored afterwards in memory only.
            WorkbookView1.ActiveWorkbook.Worksheets(0).Unprotect("SHEET_PASSWORD")
            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                WorkbookView1.ActiveWorkbook.SaveAs(SaveFileDialog1.FileName, FileFormat.OpenXMLWorkbook)
                ' The second SaveAs points the workbook back at its data file, so later calls to
                ' SaveMe and the save on close write there instead of the exported copy.
                WorkbookView1.ActiveWorkbook.SaveAs(Application.StartupPath & "\data\MarketInvestorPro.xlsx", FileFormat.OpenXMLWorkbook)
                MetroSetMessageBox.Show(Me, "Watchlist saved as " & SaveFileDialog1.FileName, "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            WorkbookView1.ActiveWorkbook.Worksheets(0).Protect("SHEET_PASSWORD")
            WorkbookView1.ReleaseLock()
        End If

        If activeTab = "Portfolio" Then
            SaveFileDialog1.FileName = "My Portfolio " & DateTime.Now.Year & DateTime.Now.Month & DateTime.Now.Day & ".xlsx"
            wbPortfolio.GetLock()

            ' The portfolio is exported the same way: the second SaveAs points the workbook back
            ' at data\Portfolio.xlsx.
            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                wbPortfolio.ActiveWorkbook.SaveAs(SaveFileDialog1.FileName, FileFormat.OpenXMLWorkbook)
                wbPortfolio.ActiveWorkbook.SaveAs(Application.StartupPath & "\data\Portfolio.xlsx", FileFormat.OpenXMLWorkbook)
                MetroSetMessageBox.Show(Me, "Portfolio saved as " & SaveFileDialog1.FileName, "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            wbPortfolio.ReleaseLock()

        End If

    End Sub

    ''' <summary>
    ''' The modal settings dialog closes before UpdateAssets recalculates with the new settings.
    ''' </summary>
    Private Sub btnAnalysisSettings_Click(sender As Object, e As EventArgs) Handles btnAnalysisSettings.Click
        Dim y As New frmAnalysisSettings
        y.ShowDialog()
        UpdateAssets()
    End Sub

    ''' <summary>
    ''' Opens a web page of oversold stocks in a new frmTradingView window when the connection check
    ''' succeeds. Otherwise it shows an error and clears boolNews.
    ''' </summary>
    Private Sub btnOverSold_Click(sender As Object, e As EventArgs) Handles btnOverSold.Click
        If Not CheckForInternetConnection() Then
            MetroSetMessageBox.Show(Me, "Could not connect to online data...", "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            boolNews = False
        Else

            Dim frminst As New frmTradingView("https://www.tradingview.com/markets/stocks-usa/market-movers-oversold/")
            frminst.Show()
        End If
    End Sub

    ''' <summary>
    ''' Works the same way as the oversold button, but opens the page of overbought stocks.
    ''' </summary>
    Private Sub btnOverbought_Click(sender As Object, e As EventArgs) Handles btnOverbought.Click
        If Not CheckForInternetConnection() Then
            MetroSetMessageBox.Show(Me, "Could not connect to online data...", "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            boolNews = False
        Else

            Dim frminst As New frmTradingView("https://www.tradingview.com/markets/stocks-usa/market-movers-overbought/")
            frminst.Show()
        End If
    End Sub

End Class
