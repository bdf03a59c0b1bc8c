' Loads the saved analysis, indicator and reporting settings into this form's controls, and lists
' the portfolio worksheets from Form1's shared workbook. It also loads data\mtime.xlsx into its
' own wbBell view. The change handlers show tooltip amounts worked out from the saved cash value.
' Choosing a portfolio switches Form1's active sheet and saves at once. The new-portfolio button
' rolls the month over by copying sheet 0 and carrying rows forward. OK writes the controls back
' to My.Settings, saves the bell workbook to disk, hands it to Form1 and calls Form1.DoTime; each
' workbook access sits between GetLock and ReleaseLock.
Imports SpreadsheetGear
Public Class frmAnalysisSettings
    Private Sub frmAnalysisSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtDaysNr.Text = My.Settings.Days
        txtIterations.Value = My.Settings.simsrun
        txtLookbackPeriod.Value = My.Settings.YearsBack
        'main Stochastics
        txtATRPeriod.Value = My.Settings.ATRPeriod
        txtStochd.Value = My.Settings.Stochd
        txtStochk.Value = My.Settings.Stochk
        txtStochSmooth.Value = My.Settings.Stochs
        'main MACD
        txtMACDd.Value = My.Settings.MACDd
        txtMACDf.Value = My.Settings.MACDf
        txtMACDs.Value = My.Settings.MACDs
        'trading
        txtStochUpper.Value = My.Settings.StochUpper
        txtStochLower.Value = My.Settings.StochLower
        'main RSI
        txtRSIPeriod.Value = My.Settings.RSIPeriod
        'Reporting
        txtInvestR.Text = My.Settings.InvestR
        txtCash.Text = My.Settings.CashVal
        ' The lock is held while the sheets are enumerated because this workbook view belongs to
        ' Form1.
        Form1.wbPortfolio.GetLock()
        Dim nrSheets As Integer = 0

        For Each sheet As IWorksheet In Form1.wbPortfolio.ActiveWorkbook.Worksheets
            ' Index 0 is skipped, so the sheet the new-portfolio button copies never appears in
            ' the list; only later sheets can be picked.
            If nrSheets > 0 Then
                txtPName.Items.Add(sheet.Name)
            End If
            nrSheets = nrSheets + 1
        Next
        txtPName.Text = My.Settings.PortfolioName
        Form1.wbPortfolio.ReleaseLock()
        txtLoWarn.Text = My.Settings.LowWarn
        txtHiWarn.Text = My.Settings.HiWarn
        wbBell.GetLock()
        ' The workbook is read with the current culture from the same path that OK later saves to,
        ' so edits made here are what the next load shows.
        Dim workbook = Factory.GetWorkbook((Application.StartupPath() & "\data\mtime.xlsx"), System.Globalization.CultureInfo.CurrentCulture)
        wbBell.ActiveWorkbook = workbook
        wbBell.ReleaseLock()

    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs)
        My.Settings.Days = txtDaysNr.Text
        ' Convert.ToInt32 on a Decimal rounds half to even, so 2.5 becomes 2 and 3.5 becomes 4.
        My.Settings.simsrun = Convert.ToInt32(txtIterations.Value)
        My.Settings.YearsBack = Convert.ToInt32(txtLookbackPeriod.Value)
        'main stochastics
        My.Settings.ATRPeriod = Convert.ToInt32(txtATRPeriod.Value)
        My.Settings.Stochd = Convert.ToInt32(txtStochd.Value)
        My.Settings.Stochk = Convert.ToInt32(txtStochk.Value)
        My.Settings.Stochs = Convert.ToInt32(txtStochSmooth.Value)
        'main MACD
        My.Settings.MACDd = Convert.ToInt32(txtMACDd.Value)
        My.Settings.MACDf = Convert.ToInt32(txtMACDf.Value)
        ' This is the only indicator value kept as Double, so fractional values survive here
        ' alone.
        My.Settings.MACDs = Convert.ToDouble(txtMACDs.Value)
        'trading
        My.Settings.StochUpper = Convert.ToInt32(txtStochUpper.Value)
        My.Settings.StochLower = Convert.ToInt32(txtStochLower.Value)
        'main RSI
        My.Settings.RSIPeriod = Convert.ToInt32(txtRSIPeriod.Value)
        'Reporting
        My.Settings.CashVal = txtCash.Text
        My.Settings.InvestR = txtInvestR.Text
        My.Settings.LowWarn = txtLoWarn.Text
        My.Settings.HiWarn = txtHiWarn.Text
        My.Settings.Save()
        Close()
    End Sub

    Private Sub btnNewPortfolio_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub txtLoWarn_TextChanged(sender As Object, e As EventArgs) Handles txtLoWarn.TextChanged
        ' This uses the saved cash value, not the box. For example, 10000 at 2.5 gives 250. The
        ' combo is editable; a cleared box or non-numeric text counts as 0.
        Dim wnval As Double = Math.Abs(My.Settings.CashVal * (Val(txtLoWarn.Text) / 100))
        ToolTip1.SetToolTip(txtLoWarn, "Acceptable loss percentage of Total Cash Value (-" & wnval & ")")
    End Sub

    Private Sub txtHiWarn_TextChanged(sender As Object, e As EventArgs) Handles txtHiWarn.TextChanged
        ' Same calculation as the low warning, with no minus sign; 10000 at 5 gives 500.
        Dim wnval As Double = Math.Abs(My.Settings.CashVal * (Val(txtHiWarn.Text) / 100))
        ToolTip1.SetToolTip(txtHiWarn, "Acceptable win percentage of Total Cash Value (" & wnval & ")")
    End Sub

    Private Sub txtInvestR_SelectedIndexChanged(sender As Object, e As EventArgs) Handles txtInvestR.SelectedIndexChanged
        ' Unlike the warning handlers, this divides the Text directly instead of going through
        ' Val, so non-numeric text raises an InvalidCastException instead of counting as 0.
        Dim wnval As Double = Math.Abs(My.Settings.CashVal * (txtInvestR.Text / 100))
        ToolTip1.SetToolTip(txtInvestR, "Used to calculate suggestive position sizing based on the total Cash Value (" & wnval & ")")

    End Sub

    Private Sub txtPName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles txtPName.SelectedIndexChanged
        Form1.wbPortfolio.GetLock()
        ' The name always comes from the list built from the workbook's own sheet names, so the
        ' lookup finds a sheet.
        Form1.wbPortfolio.ActiveWorkbook.Worksheets(txtPName.Text).Select()
        My.Settings.PortfolioName = txtPName.Text
        Form1.wbPortfolio.ReleaseLock()
        ' The choice is saved at once, so it persists even if the form is closed without pressing
        ' OK.
        My.Settings.Save()

    End Sub

    Private Sub btnCashout_Click(sender As Object, e As EventArgs) Handles btnCashout.Click
        ' Reset before the dialog, so only the amount left in cashoutval after this dialog is
        ' added below.
        cashoutval = 0
        Dim cf As New frmCash
        frmCash.ShowDialog()
        Dim currentbal As Double
        ' The text is converted to a number before adding. For example, "1000" plus 250 gives
        ' 1250. An empty box or non-numeric text counts as 0.
        currentbal = Val(txtCash.Text) + cashoutval
        ' The Double sum is written back as text, and OK later stores it as the cash value.
        txtCash.Text = currentbal
    End Sub

    Private Sub btnNewPortfolio_Click_1(sender As Object, e As EventArgs) Handles btnNewPortfolio.Click
        Dim reader As DialogResult = MetroSet_UI.Forms.MetroSetMessageBox.Show(Me, "This action will close the current month, transfer open trades to the next month and add profits to Cash Value." & vbCrLf & _
        "Would you like to proceed (this action cannot be reversed)", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
        ' With YesNo buttons, only these two results can come back.
        If reader = DialogResult.No Then
            MetroSet_UI.Forms.MetroSetMessageBox.Show(Me, "Operation Cancelled", "MiPro", MessageBoxButtons.OK)
        ElseIf reader = DialogResult.Yes Then
            Form1.wbPortfolio.GetLock()
            Try
                ' Year and month are joined with no padding, so month 3 adds one digit and month
                ' 12 adds two.
                My.Settings.PortfolioName = Date.Now.Year & Date.Now.Month
                My.Settings.Save()
                ' Sheet 0 is copied after the last sheet. After this, the new copy is at Count - 1
                ' and the previous last month is at Count - 2, which is what every later index in
                ' this block relies on.
                Form1.wbPortfolio.ActiveWorkbook.Worksheets(0).CopyAfter(Form1.wbPortfolio.ActiveWorkbook.Worksheets(Form1.wbPortfolio.ActiveWorkbook.Worksheets.Count - 1))
                Form1.wbPortfolio.ActiveWorkbook.Worksheets(Form1.wbPortfolio.ActiveWorkbook.Worksheets.Count - 1).Name = My.Settings.PortfolioName
                Dim ln = 2
                ' Zero-based rows from 2 up to one less than the used row count are read. The loop
                ' stops at the first row whose column A text is empty.
                For k = 2 To Form1.wbPortfolio.ActiveWorkbook.Worksheets(Form1.wbPortfolio.ActiveWorkbook.Worksheets.Count - 2).UsedRange.RowCount - 1
                    If Form1.wbPortfolio.ActiveWorkbook.Worksheets(Form1.wbPortfolio.ActiveWorkbook.Worksheets.Count - 2).Cells(k, 0).Text = "" Then
                        Exit For
                    Else
                        If Not Form1.wbPortfolio.ActiveWorkbook.Worksheets(Form1.wbPortfolio.ActiveWorkbook.Worksheets.Count - 2).Cells(k, 8).Text.Contains("--") Then
                            Form1.wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(ln, 0).Value = Form1.wbPortfolio.ActiveWorkbook.Worksheets(Form1.wbPortfolio.ActiveWorkbook.Worksheets.Count - 2).Cells(k, 0).Value 'rank
                            Form1.wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(ln, 1).Value = Form1.wbPortfolio.ActiveWorkbook.Worksheets(Form1.wbPortfolio.ActiveWorkbook.Worksheets.Count - 2).Cells(k, 1).Value 'ticker
                            Form1.wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(ln, 2).Value = Form1.wbPortfolio.ActiveWorkbook.Worksheets(Form1.wbPortfolio.ActiveWorkbook.Worksheets.Count - 2).Cells(k, 2).Value 'entry price
                            Form1.wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(ln, 3).Value = Form1.wbPortfolio.ActiveWorkbook.Worksheets(Form1.wbPortfolio.ActiveWorkbook.Worksheets.Count - 2).Cells(k, 3).Value 'set stop
                            Form1.wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(ln, 4).Value = Form1.wbPortfolio.ActiveWorkbook.Worksheets(Form1.wbPortfolio.ActiveWorkbook.Worksheets.Count - 2).Cells(k, 4).Value 'no of shares
                            Form1.wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(ln, 5).Value = Form1.wbPortfolio.ActiveWorkbook.Worksheets(Form1.wbPortfolio.ActiveWorkbook.Worksheets.Count - 2).Cells(k, 5).Value 'Net Profit/Loss
                            Form1.wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(ln, 6).Value = Form1.wbPortfolio.ActiveWorkbook.Worksheets(Form1.wbPortfolio.ActiveWorkbook.Worksheets.Count - 2).Cells(k, 6).Value 'open / closed
                            Form1.wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(ln, 13).Value = Form1.wbPortfolio.ActiveWorkbook.Worksheets(Form1.wbPortfolio.ActiveWorkbook.Worksheets.Count - 2).Cells(k, 13).Value
                            ' This runs after the copy above, so the new sheet receives the
                            ' original column N value and only the old sheet is marked.
                            Form1.wbPortfolio.ActiveWorkbook.Worksheets(Form1.wbPortfolio.ActiveWorkbook.Worksheets.Count - 2).Cells(k, 13).Value = "Carried Forward" 'closed date
                            ' The target row advances only when a row is copied, so the carried
                            ' rows sit together from row index 2 with no gaps.
                            ln = ln + 1
                        End If
                    End If
                Next
                ' A3 is row index 2, the first carried row, and the new sheet then becomes the
                ' active one.
                Form1.wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells("A3").Select()
                Form1.wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Select()
                ' This adds the displayed text of the previous month's cell L1 (row 0, column 11)
                ' to the stored cash value, and saves the result before the box is refreshed.
                My.Settings.CashVal = My.Settings.CashVal + Form1.wbPortfolio.ActiveWorkbook.Worksheets(Form1.wbPortfolio.ActiveWorkbook.Worksheets.Count - 2).Cells(0, 11).Text
                My.Settings.Save()
                txtCash.Text = My.Settings.CashVal
                ' The list is rebuilt with the same skip-index-0 rule as on load, so the new month
                ' appears and is then selected.
                txtPName.Items.Clear()
                Dim nrSheets As Integer = 0
                For Each sheet As IWorksheet In Form1.wbPortfolio.ActiveWorkbook.Worksheets
                    If nrSheets > 0 Then
                        txtPName.Items.Add(sheet.Name)
                    End If
                    nrSheets = nrSheets + 1
                Next
                txtPName.Text = My.Settings.PortfolioName
            Finally
                ' Finally releases Form1's lock even if the copy, rename or cell access throws.
                Form1.wbPortfolio.ReleaseLock()
            End Try
        End If
    End Sub

    Private Sub btnOK_Click_1(sender As Object, e As EventArgs) Handles btnOK.Click
        My.Settings.Days = txtDaysNr.Text
        My.Settings.simsrun = Convert.ToInt32(txtIterations.Value)
        My.Settings.YearsBack = Convert.ToInt32(txtLookbackPeriod.Value)
        'main stochastics
        My.Settings.ATRPeriod = Convert.ToInt32(txtATRPeriod.Value)
        My.Settings.Stochd = Convert.ToInt32(txtStochd.Value)
        My.Settings.Stochk = Convert.ToInt32(txtStochk.Value)
        My.Settings.Stochs = Convert.ToInt32(txtStochSmooth.Value)
        'main MACD
        My.Settings.MACDd = Convert.ToInt32(txtMACDd.Value)
        My.Settings.MACDf = Convert.ToInt32(txtMACDf.Value)
        My.Settings.MACDs = Convert.ToDouble(txtMACDs.Value)
        'trading
        My.Settings.StochUpper = Convert.ToInt32(txtStochUpper.Value)
        My.Settings.StochLower = Convert.ToInt32(txtStochLower.Value)
        'main RSI
        My.Settings.RSIPeriod = Convert.ToInt32(txtRSIPeriod.Value)
        'Reporting
        My.Settings.CashVal = txtCash.Text
        My.Settings.InvestR = txtInvestR.Text
        My.Settings.LowWarn = txtLoWarn.Text
        My.Settings.HiWarn = txtHiWarn.Text
        My.Settings.Save()
        ' Both bell views are locked before Form1's view is given this form's workbook object, so
        ' the two views share the edited workbook.
        Form1.wbBell.GetLock()
        wbBell.GetLock()
        Form1.wbBell.ActiveWorkbook = wbBell.ActiveWorkbook
        ' The workbook is saved as OpenXML to the same data file it was loaded from.
        wbBell.ActiveWorkbook.SaveAs((Application.StartupPath() & "\data\mtime.xlsx"), FileFormat.OpenXMLWorkbook)
        Form1.wbBell.ReleaseLock()
        wbBell.ReleaseLock()
        ' DoTime runs only after both locks are released and the new workbook is in place.
        Form1.DoTime()
        Close()
    End Sub

End Class
