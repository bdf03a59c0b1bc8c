' Records buy and sell trades in the portfolio worksheet and keeps the ribbon's stock picker in
' step with the stock list sheet. AddTradeData reads shared trade fields (trrcContinue, trrecBuy,
' trrecQTY, trrecCost, trrecDate, trrNotes) and currSym, which must be set before it is called. It
' then asks the user whether to add to, close or combine with a matching row, or to append a new
' row. GetMyStock rebuilds the drop-down buttons from the first column of WorkbookView1's first
' sheet and wires each one to xButClick. xButClick makes the clicked symbol current: it sets
' currSym, currStock and strHTMLStock, selects the sheet row and starts tmrFetchData.
Imports System.Drawing.Imaging
Imports System.Windows.Forms.DataVisualization.Charting
Imports MetroSet_UI.Forms
Imports System.Threading
Imports Microsoft.VisualBasic.ApplicationServices
Imports SpreadsheetGear
Imports SpreadsheetGear.Advanced.Cells
Imports MetroSet_UI.Components
Imports YahooFinanceApi
Imports ConsoleControl
Imports typeWait
Imports MetroSet_UI
Imports RestSharp
Imports CefSharp
Imports CefSharp.WinForms
Imports Skender.Stock.Indicators
Imports FinnHubNet
Imports FinnHubNet.Api
Imports FinnHubNet.Models
Imports CefSharp.DevTools

Partial Public Class Form1


    Public Sub AddTradeData()
        Dim trCount As Integer
        Dim xStock As StockItem

        ' Nothing is read or written unless trrcContinue is set.
        If trrcContinue Then

            ' The lock is held across every prompt and write, and each Exit For inside still falls
            ' through to the ReleaseLock at the end.
            wbPortfolio.GetLock()

            ' Finds the first row, from index 2, whose column A is blank, which is where a new
            ' trade goes. If no such row exists, the For counter ends at RowCount + 1, one past
            ' the used range. With RowCount below 2 it stays at 2.
            For trCount = 2 To wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).UsedRange.RowCount
                If wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(trCount, 0).Text.Length = 0 Then
                    Exit For
                End If
            Next
            ' A currSym missing from sharedparams.lstStocks finds an empty item (no symbol, name or
            ' price), so the rows are matched on currSym itself.
            xStock = sharedparams.lstStocks.Find(Function(x) x.xSymbol = currSym)
            ' Buy path. The scan below may settle the trade on an existing row; otherwise isFound
            ' stays False and a new row is offered.
            If trrecBuy Then

                Dim isFound As Boolean = False

                If trrcContinue Then

                    ' Rows are scanned top to bottom, and the first row the user accepts takes the
                    ' trade. Answering No moves on to the next row with the same symbol.
                    For i As Integer = 2 To wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).UsedRange.RowCount
                        ' Ends the scan once a row has taken the trade.
                        If isFound = True Then
                            Exit For
                        End If
                        ' Exact string match on column B. currSym is upper-cased in xButClick, so
                        ' a lower-case symbol in the sheet does not match.
                        If wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 1).Text = currSym Then
                            ' An open long row (no J) takes the buy as an add; a short goes on below.
                            If wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 9).Text = "" AndAlso Not wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 5).Text.Contains("-") Then
                                ' Answering No leaves isFound False, so later rows for the symbol
                                ' are still offered, and then a new row.
                                Dim mbr As DialogResult = MetroSetMessageBox.Show(Me, "Add to position(s) on " & wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 1).Text & _
                                                                                        " From " & wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 0).Text & "?", "Confirm", _
                                                                                        MessageBoxButtons.YesNo, _
                                                                                        MessageBoxIcon.Question)

                                If mbr = DialogResult.No Then
                                    isFound = False
                                ElseIf mbr = DialogResult.Yes Then
                                    isFound = True

                                    ' F must be raised before G is recomputed, because the average
                                    ' formula recovers the old quantity as F minus trrecQTY.
                                    wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 5).Value += trrecQTY
                                    ' G becomes the average cost, weighted by the quantities. 10
                                    ' shares at 20 plus 30 at 40 gives 35.
                                    wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 6).Value = (wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 6).Value * (wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 5).Value - trrecQTY) + trrecCost * trrecQTY) / wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 5).Value
                                    ' Column A is replaced with the latest trade date, so a later
                                    ' holding-time formula (K minus A) counts from the last add,
                                    ' not the first buy.
                                    wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 0).Value = trrecDate
                                    wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 13).Value = trrNotes

                                    wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 1).Select()
                                    Exit For
                                End If
                            Else
                                ' A J value is set or the row is a short, so this row is handled as
                                ' a possible close or a second buy instead of a plain add.
                                isFound = True
                                ' A negative quantity in F marks a short, so a buy here means
                                ' buying it back.
                                If wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 5).Text.Contains("-") Then
                                    ' An empty K means the short is still open. A filled K means
                                    ' the row is already closed and is skipped.
                                    If wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 10).Text = "" Then ' close
                                        Dim mbr As DialogResult = MetroSetMessageBox.Show(Me, "Close out position(s) on " & wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 1).Text & _
                                                                                                  " From " & wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 0).Text & "?", "Confirm", _
                                                                                                  MessageBoxButtons.YesNo, _
                                                                                                  MessageBoxIcon.Question)
                                        If mbr = DialogResult.No Then
                                            isFound = False
                                        ElseIf mbr = DialogResult.Yes Then
                                            isFound = True
                                            ' Closing covers the whole quantity in F at trrecCost;
                                            ' trrecQTY is not used on this path.
                                            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 9).Value = Math.Round(trrecCost, 2)
                                            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 10).Value = trrecDate
                                            ' Profit is (J minus G) times F. For a short of 5 at
                                            ' 10 bought back at 8, F is -5: (8 - 10) * -5 = 10.
                                            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 11).Value = "=(J" & i + 1 & "-G" & i + 1 & ")*F" & i + 1 'profit
                                            ' K was just written, so this normally takes the
                                            ' formula branch. M becomes, for example, "in 12
                                            ' Day(s)" when K is 12 days after A.
                                            If wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 10).Text <> "" Then
                                                wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 12).Value = "=""in ""&IF(K" & i + 1 & "="""","""",K" & i + 1 & "-A" & i + 1 & ")&"" Day(s)"""
                                            Else
                                                wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 12).Value = ""
                                            End If
                                            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 8).Value = "'--"
                                            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 1).Select()
                                            Exit For
                                        End If
                                    Else
                                        ' The short is already closed, so the scan moves on to
                                        ' later rows for the same symbol.
                                        isFound = False
                                    End If
                                Else  ' second buy
                                    ' A long row with J already filled but K empty is offered
                                    ' another buy with the same averaging as above. A row with K
                                    ' filled is skipped.
                                    If wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 10).Text = "" Then
                                        Dim mbr As DialogResult = MetroSetMessageBox.Show(Me, "Add to position(s) on " & wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 1).Text & _
                                                                                                  " From " & wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 0).Text & "?", "Confirm", _
                                                                                                  MessageBoxButtons.YesNo, _
                                                                                                  MessageBoxIcon.Question)

                                        If mbr = DialogResult.No Then
                                            isFound = False
                                        ElseIf mbr = DialogResult.Yes Then
                                            isFound = True

                                            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 5).Value += trrecQTY
                                            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 6).Value = (wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 6).Value * (wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 5).Value - trrecQTY) + trrecCost * trrecQTY) / wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 5).Value
                                            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 0).Value = trrecDate
                                            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 13).Value = trrNotes

                                            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 1).Select()
                                            Exit For
                                        End If
                                    Else
                                        isFound = False
                                    End If
                                End If
                            End If

                        End If
                    Next
                End If
                ' Reached when no row matched or every offered row was declined. The user may
                ' still decline the new row, in which case nothing is written.
                If isFound = False Then

                    Dim mbr As DialogResult = MetroSetMessageBox.Show(Me, "Add New Trade Recording?", "Confirm", _
                            MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Question)
                    If mbr = DialogResult.No Then
                        isFound = False
                    ElseIf mbr = DialogResult.Yes Then
                        If isFound = False Then
                            ' Writes at the first blank row found earlier; trCount is never
                            ' re-checked here.
                            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(trCount, 0).Value = trrecDate
                            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(trCount, 1).Value = currSym
                            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(trCount, 6).Value = Math.Round(trrecCost, 2)
                            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(trCount, 5).Value = trrecQTY
                            ' Name, industry, exchange and last sale all come from xStock, the
                            ' list entry found for currSym above.
                            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(trCount, 7).Value = Math.Round(xStock.xLastSale, 2)
                            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(trCount, 2).Value = xStock.xName
                            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(trCount, 3).Value = xStock.xIndustry
                            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(trCount, 4).Value = xStock.xExchange
                            ' Unrealized gain, -1 * ((G - H) * F). Bought 10 at 20 with a last
                            ' sale of 25 gives 50. A short of -10 on the same prices gives -50.
                            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(trCount, 8).Value = "=-1*((G" & trCount + 1 & "-H" & trCount + 1 & ")*F" & trCount + 1 & ")"
                            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(trCount, 13).Value = trrNotes
                            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(trCount, 1).Select()
                        End If

                    End If
                End If
            End If

            ' Sell path, the mirror of the buy path. It closes a long, combines with an open
            ' short, or opens a new short.
            If trrecBuy = False Then

                Dim isFound As Boolean = False

                If trrcContinue Then

                    For i As Integer = 2 To wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).UsedRange.RowCount
                        If isFound = True Then
                            Exit For
                        End If
                        If wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 1).Text = currSym Then
                            ' A symbol match counts as found at once. Only a No answer or an
                            ' already closed row sets it back to False, so the scan continues.
                            isFound = True
                            ' No minus sign in F means a long position, which this sell closes.
                            If Not wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 5).Text.Contains("-") Then
                                ' K empty means the long is still open. A filled K means the row
                                ' is closed and the scan goes on.
                                If wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 10).Text = "" Then ' close
                                    Dim mbr As DialogResult = MetroSetMessageBox.Show(Me, "Close out position(s) on " & wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 1).Text & _
                                                                                              " From " & wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 0).Text & "?", "Confirm", _
                                                                                              MessageBoxButtons.YesNo, _
                                                                                              MessageBoxIcon.Question)
                                    If mbr = DialogResult.No Then
                                        isFound = False
                                    ElseIf mbr = DialogResult.Yes Then
                                        isFound = True
                                        ' As with a buy-to-close, the full F quantity is closed at
                                        ' trrecCost regardless of trrecQTY.
                                        wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 9).Value = Math.Round(trrecCost, 2)
                                        wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 10).Value = trrecDate
                                        ' For a long of 10 at 20 sold at 25, (25 - 20) * 10 = 50.
                                        wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 11).Value = "=(J" & i + 1 & "-G" & i + 1 & ")*F" & i + 1 'profit
                                        ' Written before M here, unlike the buy path; the result
                                        ' is the same because neither cell depends on the other.
                                        wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 8).Value = "'--"
                                        If wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 10).Text <> "" Then
                                            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 12).Value = "=""in ""&IF(K" & i + 1 & "="""","""",K" & i + 1 & "-A" & i + 1 & ")&"" Day(s)"""
                                        Else
                                            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 12).Value = ""
                                        End If

                                        wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 1).Select()
                                        Exit For
                                    End If
                                Else
                                    ' The long is already closed, so later rows for the symbol are
                                    ' still checked.
                                    isFound = False
                                End If
                            Else
                                ' An open short (K empty) can take this sell as a larger short. A
                                ' closed short is skipped.
                                If wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 10).Text = "" Then
                                    Dim mbr As DialogResult = MetroSetMessageBox.Show(Me, "Combine with position(s) on " & wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 1).Text & _
                                                                                              " From " & wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 0).Text & "?", "Confirm", _
                                                                                              MessageBoxButtons.YesNo, _
                                                                                              MessageBoxIcon.Question)
                                    If mbr = DialogResult.No Then
                                        isFound = False
                                    ElseIf mbr = DialogResult.Yes Then
                                        isFound = True

                                        ' F is negative, so subtracting makes the short larger.
                                        ' The average below recovers the old quantity as F plus
                                        ' trrecQTY, and the cost term is subtracted to match the
                                        ' negative sign.
                                        wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 5).Value -= trrecQTY
                                        ' The same weighted average as for buys: 5 short at 10 and 3
                                        ' more at 14 give 11.5.
                                        wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 6).Value = (wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 6).Value * (wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 5).Value + trrecQTY) - trrecCost * trrecQTY) / wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 5).Value
                                        ' As on the buy side, column A moves to the latest trade
                                        ' date.
                                        wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 0).Value = trrecDate
                                        wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 13).Value = trrNotes

                                        wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 1).Select()
                                        Exit For
                                    End If
                                Else
                                    isFound = False
                                End If
                            End If
                        End If
                    Next
                End If
                ' No row took the sell, so a new short row is offered at trCount.
                If isFound = False Then

                    Dim mbr As DialogResult = MetroSetMessageBox.Show(Me, "Add New Recording?", "Confirm", _
                            MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Question)
                    If mbr = DialogResult.No Then
                        isFound = False
                    ElseIf mbr = DialogResult.Yes Then
                        If isFound = False Then
                            ' Same layout as a new buy row, except F is stored negative below,
                            ' which flips the sign of the gain formula in I.
                            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(trCount, 0).Value = trrecDate
                            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(trCount, 1).Value = currSym
                            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(trCount, 6).Value = Math.Round(trrecCost, 2)
                            ' A sell opens a short, held as a negative quantity.
                            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(trCount, 5).Value = -trrecQTY
                            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(trCount, 7).Value = Math.Round(xStock.xLastSale, 2)
                            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(trCount, 2).Value = xStock.xName
                            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(trCount, 3).Value = xStock.xIndustry
                            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(trCount, 4).Value = xStock.xExchange
                            ' With a negative F, the gain is positive when the last sale H falls
                            ' below the entry cost G.
                            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(trCount, 8).Value = "=-1*((G" & trCount + 1 & "-H" & trCount + 1 & ")*F" & trCount + 1 & ")"
                            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(trCount, 13).Value = trrNotes
                            wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(trCount, 1).Select()
                        End If

                    End If
                End If
            End If

            ' Reached on every path inside the trrcContinue block, so the lock taken at the start
            ' is always released.
            wbPortfolio.ReleaseLock()
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds btnSelectedStock's drop-down from the symbols in column A of WorkbookView1's first
    ''' sheet. Each new button's Click goes to xButClick.
    ''' </summary>
    Public Sub GetMyStock()
        ' Items are first copied to a list because removing them while enumerating DropDownItems
        ' would change the collection under the loop. Each item is converted to RibbonButton on
        ' Add.
        Dim xRBS As New List(Of RibbonButton)
        For Each xb As RibbonItem In btnSelectedStock.DropDownItems
            xRBS.Add(xb)
        Next

        For Each xRB As RibbonButton In xRBS
            btnSelectedStock.DropDownItems.Remove(xRB)
            ' Detaching the handler keeps removed buttons from still calling xButClick.
            RemoveHandler xRB.Click, AddressOf xButClick
        Next
        Dim iRowCount As Integer
        WorkbookView1.GetLock()
        With WorkbookView1.ActiveWorkbook.Worksheets(0).Cells
            iRowCount = WorkbookView1.ActiveWorkbook.Worksheets(0).UsedRange.RowCount
            ' Starts at row index 2, skipping the first two rows, and stops at the first blank
            ' cell. A symbol below a gap never gets a button.
            For i As Integer = 2 To iRowCount
                If .Item(i, 0).Text.Length = 0 Then
                    Exit For
                End If
                Dim xButton As New RibbonButton
                xButton.Text = .Item(i, 0).Text
                xButton.SmallImage = My.Resources.chart_stock_icon16
                ' Every button shares one handler, which tells them apart by the button's Text, so
                ' the text must equal the symbol as held in lstStocks.
                AddHandler xButton.Click, AddressOf xButClick
                btnSelectedStock.DropDownItems.Add(xButton)
            Next
        End With
        WorkbookView1.ReleaseLock()
    End Sub


    ''' <summary>
    ''' Makes the clicked button's symbol current. The button's Text is looked up in lstStocks,
    ''' which sets the state that other code reads.
    ''' </summary>
    Public Sub xButClick(sender As Object, e As EventArgs)
        If frmml IsNot Nothing Then
            ' Only done when frmml exists, so a prediction update can run for the new symbol.
            skipPredictionUpdate = False
        End If

        ' Match is on the button's text exactly as shown, before any upper-casing.
        currStock = lstStocks.Find(Function(x) x.xSymbol = CType(sender, RibbonButton).Text)
        currSym = currStock.xSymbol.ToUpper
        Dim tSym As String = currStock.xSymbol.ToUpper
        ' A "^" in the symbol becomes "/P", so "ABC^A" becomes "ABC/PA" in the exchange-prefixed
        ' string built next.
        If tSym.Contains("^") = True Then
            tSym = tSym.Replace("^", "/P")
        End If
        ' Gives, for example, "XCH:ABC/PA" for exchange "xch". It is handed to the chart view
        ' below when that view is open.
        strHTMLStock = currStock.xExchange.ToUpper & ":" & tSym
        btnSelectedStock.Text = currStock.xSymbol.ToUpper

        WorkbookView1.GetLock()
        Dim iRowCount As Integer = WorkbookView1.ActiveWorkbook.Worksheets(0).UsedRange.RowCount
        ' Compares with the upper-cased button text, so only sheet entries already in upper case
        ' are selected. Every matching row is selected in turn, leaving the last one selected.
        For i As Integer = 2 To iRowCount
            If WorkbookView1.ActiveWorkbook.Worksheets(0).Cells(i, 0).Text = btnSelectedStock.Text Then
                WorkbookView1.ActiveWorkbook.Worksheets(0).Cells(i, 0).Select()
            End If
        Next

        WorkbookView1.ReleaseLock()
        ' The chart view is refreshed only when it is open; otherwise strHTMLStock waits for a
        ' later use.
        If frmTDViewOpen Then
            frmTVTechIndicators.strIn = strHTMLStock
            frmTDView.SetStockHTML()
        End If
        ' Starts the fetch timer for the newly selected stock after all the shared fields above
        ' are set.
        tmrFetchData.Start()

    End Sub


End Class
