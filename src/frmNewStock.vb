' Lets the user search a stock list by name or by symbol, preview the chosen stock in an embedded
' Chromium browser, and append it to the first worksheet of the main form's workbook. Typing in
' either box goes to a TypeAssistant, whose Idled handler rebuilds the grid from lstStocks. The
' updateName flag records which box was searched last, so that one search does not undo the other.
' Clicking a grid row fills htmlSymbolinfo with that row's exchange and symbol, shows the result,
' and stores it in settings for the next Load. The Add button or a double-click sets the shared
' StockToAdd and calls AddStock, which writes the stock below the last filled watchlist row unless
' its symbol is already listed.
Imports CefSharp
Imports CefSharp.WinForms
Imports System.ComponentModel
Imports System.Windows.Forms.DataVisualization
Imports Newtonsoft.Json
Imports System.Net.Mail
Imports TimeZones
Imports ConsoleControlAPI
Imports System.Drawing.Drawing2D
Imports ConsoleControl
Imports Microsoft.Win32
Imports SpreadsheetGear
Imports System.Xml.Serialization

Public Class frmNewStock
    ''' <summary>
    ''' Created in Load rather than by the designer, so every handler that calls LoadHtml relies on
    ''' Load having run first.
    ''' </summary>
    Private WithEvents xbsymbolinfo As ChromiumWebBrowser
    Private assistantName As typewait.TypeAssistant
    Private assistantSym As typewait.TypeAssistant
    ''' <summary>
    ''' True after a name search and False after a symbol search. The symbol handler acts only when
    ''' it is False.
    ''' </summary>
    Dim updateName As Boolean
    ''' <summary>
    ''' The row that Add uses. Clicks, single-match searches and Load set it, and it stays Nothing
    ''' until one of them does.
    ''' </summary>
    Dim dgrow As DataGridViewRow
    Dim idgRow As Integer
    Public Sub New(ByVal strSymin As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        assistantName = New typewait.TypeAssistant(600)
        ' Both assistants must exist before txtSymbol is filled below, because setting the text
        ' raises TextChanged and its handler calls assistantSym.TextChanged.
        AddHandler assistantName.Idled, AddressOf assistantName_Idled
        assistantSym = New typewait.TypeAssistant(600)
        AddHandler assistantSym.Idled, AddressOf assistantSym_Idled

        ' "N/A" means no symbol was passed. Otherwise the upper-cased symbol pre-fills the box,
        ' and the symbol search runs once the assistant reports idle.
        If strSymin <> "N/A" Then
            txtSymbol.Text = strSymin.ToUpper
        End If
    End Sub
    Private Sub assistantName_Idled(sender As Object, e As EventArgs)
        ' Invoke runs the body on the form's thread, because it changes controls.
        Me.Invoke(New MethodInvoker(Sub()
                                        If txtName.Text.Length > 0 Then
                                            updateName = True
                                            ' Clearing the symbol box raises its TextChanged, so
                                            ' the symbol handler runs later with empty text. It
                                            ' then leaves updateName True and skips its search,
                                            ' which keeps these name results on screen.
                                            txtSymbol.Text = ""
                                        End If
                                        If updateName = True Then
                                            dgStocks.Rows.Clear()
                                            ' Case-insensitive substring match on the name, so
                                            ' "ap" matches any name containing "Ap", "AP" or "ap".
                                            Dim temp As List(Of StockItem) = lstStocks.FindAll(Function(x) x.xName.ToLower.Contains(txtName.Text.ToLower))
                                            If temp.Count > 0 Then
                                                For Each s As StockItem In temp
                                                    dgStocks.Rows.Add(New String() {s.xSymbol, s.xName, s.xExchange})
                                                Next
                                            End If
                                            ' The preview loads on its own only for a single
                                            ' match. With more rows, the user must click one.
                                            If dgStocks.Rows.Count = 1 Then
                                                dgrow = dgStocks.Rows(0)
                                                dgStocks.Rows(0).Selected = True
                                                Dim temphtml As String = htmlSymbolinfo
                                                ' The template text "NASDAQ:AAPL" becomes exchange,
                                                ' colon, symbol, taken from cells 2 and 0; for
                                                ' example, a row XYZ on NYSE gives "NYSE:XYZ".
                                                temphtml = temphtml.Replace("NASDAQ:AAPL", dgrow.Cells(2).Value.ToString & ":" & dgrow.Cells(0).Value.ToString.ToUpper)
                                                temphtml = temphtml.Replace("980", 700)
                                                xbsymbolinfo.LoadHtml(temphtml)
                                                ' Saved so that the next Load opens with the same
                                                ' preview.
                                                My.Settings.lastAdd = temphtml
                                                My.Settings.Save()
                                            End If
                                        End If
                                    End Sub))

    End Sub
    Private Sub assistantSym_Idled(sender As Object, e As EventArgs)
        Me.Invoke(New MethodInvoker(Sub()
                                        ' Mirrors the name handler: clearing txtName leads to a
                                        ' name search with empty text, which does not set
                                        ' updateName back to True.
                                        If txtSymbol.Text.Length > 0 Then
                                            updateName = False
                                            txtName.Text = ""
                                        End If
                                        If updateName = True Then
                                        Else
                                            dgStocks.Rows.Clear()
                                            ' The exact, case-insensitive symbol match is listed
                                            ' first.
                                            Dim stk As StockItem = lstStocks.Find(Function(x) x.xSymbol.ToLower = txtSymbol.Text.ToLower)
                                            If stk.xName IsNot Nothing Then
                                                dgStocks.Rows.Add(New String() {stk.xSymbol, stk.xName, stk.xExchange})
                                            End If
                                            Dim temp As List(Of StockItem) = lstStocks.FindAll(Function(x) x.xSymbol.ToLower.Contains(txtSymbol.Text.ToLower))
                                            ' Removed from the substring matches so it is not
                                            ' listed twice. For "AB", row AB comes first, then ABC
                                            ' and XAB.
                                            temp.Remove(stk)
                                            If temp.Count > 0 Then
                                                For Each s As StockItem In temp
                                                    dgStocks.Rows.Add(New String() {s.xSymbol, s.xName, s.xExchange})
                                                Next
                                            End If
                                            If txtSymbol.Text = "" Then
                                            Else
                                                ' Rows(0) throws when nothing matched, and the catch
                                                ' clears dgrow, so Add takes no row that is no longer
                                                ' listed.
                                                Try
                                                    dgrow = dgStocks.Rows(0)
                                                    dgStocks.Rows(0).Selected = True
                                                Catch ex As Exception
                                                    dgrow = Nothing
                                                End Try
                                            End If
                                            ' As in the name search, only a unique match is
                                            ' previewed and saved.
                                            If dgStocks.Rows.Count = 1 Then
                                                dgrow = dgStocks.Rows(0)
                                                dgStocks.Rows(0).Selected = True
                                                Dim temphtml As String = htmlSymbolinfo
                                                temphtml = temphtml.Replace("NASDAQ:AAPL", dgrow.Cells(2).Value.ToString & ":" & dgrow.Cells(0).Value.ToString.ToUpper)
                                                temphtml = temphtml.Replace("980", 700)
                                                xbsymbolinfo.LoadHtml(temphtml)
                                                My.Settings.lastAdd = temphtml
                                                My.Settings.Save()
                                            End If

                                        End If
                                    End Sub))

    End Sub
    Private Sub txtName_TextChanged(sender As Object, e As EventArgs)
        assistantName.TextChanged()
    End Sub
    Private Sub frmNewStock_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        xbsymbolinfo = New CefSharp.WinForms.ChromiumWebBrowser
        xbsymbolinfo.Dock = DockStyle.Fill
        xbsymbolinfo.ContextMenu = Nothing
        pnlInfo.Controls.Add(xbsymbolinfo)
        xbsymbolinfo.LoadHtml(My.Settings.lastAdd)
        ' When the symbol box is empty, Contains("") is true for every symbol, so the whole list
        ' is shown.
        Dim temp As List(Of StockItem) = lstStocks.FindAll(Function(x) x.xSymbol.ToLower.Contains(txtSymbol.Text.ToLower))
        If temp.Count > 0 Then
            For Each s As StockItem In temp
                dgStocks.Rows.Add(New String() {s.xSymbol, s.xName, s.xExchange})
            Next
        End If
        Dim i As Integer
        ' Reselects the row whose symbol equals the stockindex saved by the last click; i tracks
        ' that row's index.
        For Each roww As DataGridViewRow In dgStocks.Rows
            If roww.Cells(0).Value.ToString.ToUpper = My.Settings.stockindex Then
                dgStocks.Rows(i).Selected = True
                dgrow = dgStocks.Rows(i)
                dgStocks.CurrentCell = dgStocks.Rows(i).Cells(0)
            End If
            i = i + 1
        Next
        ' When a symbol was passed in, the first listed row replaces the saved selection.
        If txtSymbol.Text = "" OrElse dgStocks.Rows.Count = 0 Then
        Else
            dgStocks.Rows(0).Selected = True
            dgrow = dgStocks.Rows(0)
        End If
        ' Hides the main form's wait picture once the grid is filled.
        Form1.picWait.Visible = False
    End Sub
    Private Sub txtSymbol_TextChanged(sender As Object, e As EventArgs)
        assistantSym.TextChanged()
    End Sub
    Sub AddStock()
        ' Every exit path, including the duplicate one below, must call ReleaseLock after this
        ' GetLock.
        Form1.WorkbookView1.GetLock()
        ' Protection is lifted so the cells can be written, and it is restored before the lock is
        ' released.
        Form1.WorkbookView1.ActiveWorkbook.Worksheets(0).Unprotect("SHEET_PASSWORD")
        Dim cells As SpreadsheetGear.IRange = Form1.WorkbookView1.ActiveWorkbook.Worksheets(0).Cells
        ' SpreadsheetGear cells are zero-based, so row 2 is the third sheet row. This default is
        ' used when that row is still empty.
        Dim row As Integer = 2
        Dim iRow As Integer

        ' The scan stops at the first empty symbol cell, so row ends one past the last filled row.
        ' For example, if rows 2 to 4 are filled and row 5 is empty, row becomes 5.
        For iRow = 2 To Form1.WorkbookView1.ActiveWorkbook.Worksheets(0).UsedRange.RowCount
            If cells(iRow, 0).Text.Length > 0 Then
                ' The duplicate test is an exact, case-sensitive text comparison. The existing row
                ' is selected so the user can see it.
                If StockToAdd.xSymbol = cells(iRow, 0).Text Then
                    cells(iRow, 0).Select()
                    MetroSet_UI.Forms.MetroSetMessageBox.Show(Me, "This item already exists in Watchlist", "MiPro", MessageBoxButtons.OK)
                    Form1.WorkbookView1.ReleaseLock()
                    Exit Sub
                End If
                row = iRow + 1
            Else
                Exit For
            End If
        Next
        cells(row, 0).Value = StockToAdd.xSymbol
        cells(row, 1).Value = StockToAdd.xName
        ' The last sale is rounded to two decimals, so 12.3456 is written as 12.35.
        cells(row, 2).Value = Math.Round(StockToAdd.xLastSale, 2)
        cells(row, 3).Value = StockToAdd.xIndustry
        cells(row, 4).Value = StockToAdd.xExchange

        ' Each of the five columns is fitted to its contents and then widened by 5.
        cells(row, 0).EntireColumn.AutoFit()
        cells(row, 1).EntireColumn.AutoFit()
        cells(row, 2).EntireColumn.AutoFit()
        cells(row, 3).EntireColumn.AutoFit()
        cells(row, 4).EntireColumn.AutoFit()
        cells(row, 0).ColumnWidth = cells(row, 0).ColumnWidth + 5
        cells(row, 1).ColumnWidth = cells(row, 1).ColumnWidth + 5
        cells(row, 2).ColumnWidth = cells(row, 2).ColumnWidth + 5
        cells(row, 3).ColumnWidth = cells(row, 3).ColumnWidth + 5
        cells(row, 4).ColumnWidth = cells(row, 4).ColumnWidth + 5

        Form1.WorkbookView1.ActiveWorkbook.Worksheets(0).Protect("SHEET_PASSWORD")
        cells(row, 0).Select()
        Form1.WorkbookView1.ReleaseLock()
        ' The workbook is saved only after the lock is released.
        Form1.SaveMe()
    End Sub

    Private Sub dgStocks_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgStocks.CellMouseClick
        If e.RowIndex < 0 Then Exit Sub
        dgrow = dgStocks.Rows(e.RowIndex)
        idgRow = e.RowIndex
        Dim temphtml As String = htmlSymbolinfo
        Dim newsym As String = dgrow.Cells(0).Value.ToString.ToUpper
        ' "^" is rewritten as "/P" only for the preview symbol, so "ABC^A" becomes "ABC/PA". The
        ' saved stockindex keeps the listed symbol.
        If newsym.Contains("^") Then
            newsym = newsym.Replace("^", "/P")
        End If
        temphtml = temphtml.Replace("NASDAQ:AAPL", dgrow.Cells(2).Value.ToString & ":" & newsym)

        temphtml = temphtml.Replace("980", 700)
        xbsymbolinfo.LoadHtml(temphtml)

        My.Settings.lastAdd = temphtml
        ' Lets the next Load reselect this row.
        My.Settings.stockindex = dgStocks.Rows(e.RowIndex).Cells(0).Value.ToString.ToUpper
        My.Settings.Save()
    End Sub

    Private Sub dgStocks_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgStocks.CellMouseDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        dgrow = dgStocks.Rows(e.RowIndex)
        idgRow = e.RowIndex
        Dim temphtml As String = htmlSymbolinfo
        Dim str As String = dgrow.Cells(0).Value.ToString.ToUpper
        If str.Contains("^") Then
            str = str.Replace("^", "/P")
        End If
        ' A double-click adds the stock at once, without pressing Add. The stock is looked up by
        ' its listed symbol, not the rewritten one.
        StockToAdd = lstStocks.Find(Function(x) x.xSymbol.ToUpper = dgrow.Cells(0).Value.ToString.ToUpper)
        temphtml = temphtml.Replace("NASDAQ:AAPL", dgrow.Cells(2).Value.ToString & ":" & str)

        temphtml = temphtml.Replace("980", 700)
        xbsymbolinfo.LoadHtml(temphtml)

        My.Settings.lastAdd = temphtml
        My.Settings.stockindex = dgStocks.Rows(e.RowIndex).Cells(0).Value.ToString.ToUpper
        My.Settings.Save()

        ' AddStock reads the StockToAdd set above.
        AddStock()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' If nothing has been selected, the first listed row is used; with no row listed there is
        ' nothing to add.
        If dgrow Is Nothing AndAlso dgStocks.Rows.Count > 0 Then
            dgrow = dgStocks.Rows(0)
        End If
        If dgrow Is Nothing OrElse dgrow.Cells(0).Value.ToString = "" Then
            MetroSet_UI.Forms.MetroSetMessageBox.Show(Me, "Select an item first", "MiPro", MessageBoxButtons.OK)
            Exit Sub
        End If
        ' The symbol lookup ignores case. AddStock writes whatever item is found here.
        StockToAdd = lstStocks.Find(Function(x) x.xSymbol.ToUpper = dgrow.Cells(0).Value.ToString.ToUpper)
        AddStock()
    End Sub

    Private Sub MetroSetButton1_Click(sender As Object, e As EventArgs) Handles MetroSetButton1.Click
        Me.Close()
    End Sub

    Private Sub txtName_TextChanged_1(sender As Object, e As EventArgs) Handles txtName.TextChanged
        ' These Handles-wired handlers pass each change on to the matching assistant.
        assistantName.TextChanged()
    End Sub

    Private Sub txtSymbol_TextChanged_1(sender As Object, e As EventArgs) Handles txtSymbol.TextChanged
        assistantSym.TextChanged()
    End Sub
End Class
