' Builds the main window of the stock-tracking program. The constructor loads page templates into
' sharedparams, starts the embedded browser once per process, and opens the watchlist and
' portfolio workbooks. It also makes sure a portfolio sheet exists under the saved name.
' Form1_Load then asks for missing settings and, on a version change, copies user rows into newer
' workbook templates and restarts; otherwise it colors the watchlist and starts tmrStart. Each
' workbook access is bracketed by GetLock and ReleaseLock on its view, and the watchlist sheet is
' unprotected only while cells are written.
Imports System.IO
Imports CefSharp
Imports CefSharp.WinForms

Partial Public Class Form1

    ''' <summary>
    ''' These shared chart controls are created once for the class when it is first used, and are
    ''' common to every Form1 instance rather than one per window.
    ''' </summary>
    Public Shared xCandles As New ctrlCandles
    Public Shared xStoch As New ctrlStoch
    Public Shared xMACD As New ctrlMACD
    Public Shared xATR As New ctrlATR
    Public Shared xRSI As New ctrlRSI


    Private WithEvents xbticker As ChromiumWebBrowser
    Private isStartup As Boolean = True

    ''' <summary>
    ''' The ribbon, its panels, tabMain and sharedparams.isReadyforInput are switched off here, and
    ''' nothing in this constructor turns them back on.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        sharedparams.isReadyforInput = False
        Ribbon1.Enabled = False
        rbpAnalysis.Enabled = False
        rbpApp.Enabled = False
        rbpReport.Enabled = False
        rbpWatch.Enabled = False
        tabMain.Enabled = False
        ' The connection check only warns; construction goes on offline.
        If Not CheckForInternetConnection() Then MetroSet_UI.Forms.MetroSetMessageBox.Show(Me, "Internet connection could not be established and the application can not run normally. Limited features will be available while working offline.", "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        ' The three exchange listing files are removed before DownloadTickers runs further down,
        ' so any copy left from an earlier run is gone at that point.
        If My.Computer.FileSystem.FileExists(Application.StartupPath & "\stocks\nasdaq.csv") Then My.Computer.FileSystem.DeleteFile(Application.StartupPath & "\stocks\nasdaq.csv")
        If My.Computer.FileSystem.FileExists(Application.StartupPath & "\stocks\amex.csv") Then My.Computer.FileSystem.DeleteFile(Application.StartupPath & "\stocks\amex.csv")
        If My.Computer.FileSystem.FileExists(Application.StartupPath & "\stocks\nyse.csv") Then My.Computer.FileSystem.DeleteFile(Application.StartupPath & "\stocks\nyse.csv")
        ' File.ReadAllText throws when a page is missing, which aborts construction before the
        ' browser or workbooks are set up.
        sharedparams.htmlCandle = File.ReadAllText(Application.StartupPath & "\pages\candles.html")
        sharedparams.htmlTicker = File.ReadAllText(Application.StartupPath & "\pages\ticker.html")
        sharedparams.htmlAnalysis = File.ReadAllText(Application.StartupPath & "\pages\analysis.html")
        sharedparams.htmlcompanyprofile = File.ReadAllText(Application.StartupPath & "\pages\companyprofile.html")
        sharedparams.htmlfundamentalinfo = File.ReadAllText(Application.StartupPath & "\pages\fundamentalinfo.html")
        sharedparams.htmlSymbolinfo = File.ReadAllText(Application.StartupPath & "\pages\symbolinfo.html")
        Dim cefConfig As New CefSettings()
        ' The shared CefInit flag keeps Cef.Initialize to one call per process, since CefSharp
        ' cannot be initialized twice; a second Form1 reuses the running instance.
        If Not sharedparams.CefInit Then
            Cef.Initialize(cefConfig, False, CType(Nothing, IBrowserProcessHandler))
            sharedparams.CefInit = True
        End If
        xbticker = New ChromiumWebBrowser() With {.Dock = DockStyle.Fill}
        AddHandler xbticker.LoadingStateChanged, AddressOf OnLoadingStateChanged
        xbticker.ContextMenu = Nothing
        pnlTicker.Controls.Add(xbticker)
        modYHData.DownloadTickers()
        ' The watchlist workbook is loaded inside the view's lock and its first sheet protected
        ' straight away. Each later writer unprotects it, writes, and protects it again.
        WorkbookView1.GetLock()
        WorkbookView1.ActiveWorkbook = SpreadsheetGear.Factory.GetWorkbook(Application.StartupPath & "\data\MarketInvestorPro.xlsx")
        WorkbookView1.ActiveWorkbook.Worksheets(0).Protect("SHEET_PASSWORD")
        WorkbookView1.ReleaseLock()
        wbPortfolio.GetLock()
        wbPortfolio.ActiveWorkbook = SpreadsheetGear.Factory.GetWorkbook(Application.StartupPath & "\data\Portfolio.xlsx")
        ' Without a saved name, one is built from the current year and month with no zero padding:
        ' month 3 appends "3" and month 11 appends "11". It is saved at once so later starts reuse
        ' it.
        If My.Settings.PortfolioName = Nothing Then
            My.Settings.PortfolioName = CStr(DateTime.Now.Year) & CStr(DateTime.Now.Month)
            My.Settings.Save()
        End If
        Try
            ' Sheet 0 serves as the template: when it is the only sheet, it is copied after itself
            ' and the copy is named for the portfolio. With two or more sheets nothing is copied,
            ' and the saved name must already match a sheet.
            If wbPortfolio.ActiveWorkbook.Worksheets.Count = 1 Then
                wbPortfolio.ActiveWorkbook.Worksheets(0).CopyAfter(wbPortfolio.ActiveWorkbook.Worksheets(0))
                wbPortfolio.ActiveWorkbook.Worksheets(1).Name = My.Settings.PortfolioName
            End If
        Catch ex As Exception
            ' On failure the year-month name is used for this run only; Save is not called, so the
            ' stored setting keeps its old value.
            My.Settings.PortfolioName = CStr(DateTime.Now.Year) & CStr(DateTime.Now.Month)
            ' The copy may already be there when only its renaming failed; it is renamed in any case.
            If wbPortfolio.ActiveWorkbook.Worksheets.Count = 1 Then
                wbPortfolio.ActiveWorkbook.Worksheets(0).CopyAfter(wbPortfolio.ActiveWorkbook.Worksheets(0))
            End If
            wbPortfolio.ActiveWorkbook.Worksheets(1).Name = My.Settings.PortfolioName
        End Try
        ' Index 0 is the first row, so with ten used rows starting at row 0, i runs from 2 to 9,
        ' ending early at the first blank column 0. Rows whose column 8 contains "--" turn dark
        ' gray, the same marker SetWatchlistMatches skips.
        For i As Integer = 2 To wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).UsedRange.RowCount - 1
            If wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 0).Text = "" Then
                Exit For
            End If
            If wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 8).Text.Contains("--") Then wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 0).EntireRow.Font.Color = SpreadsheetGear.Colors.DarkGray
        Next
        ' GetMyStock and GenTicker run only after the portfolio lock is released.
        wbPortfolio.ReleaseLock()
        GetMyStock()
        GenTicker()
        ' The title shows the portfolio name settled above, including a fallback name set in the
        ' catch.
        Text = "MiPro   |   Ver: " & My.Settings.AppVer & "   |   Portfolio: " & My.Settings.PortfolioName
    End Sub

    ''' <summary>
    ''' Refreshes columns 1 to 4 (name, last sale, industry, exchange) of each watchlist row from
    ''' sharedparams.lstStocks by the symbol in column 0, then saves the workbook to its file.
    ''' </summary>
    Public Sub UpdateWatchlistData()
        With WorkbookView1
            .GetLock()
            With .ActiveWorkbook.Worksheets(0).Cells
                WorkbookView1.ActiveWorkbook.Worksheets(0).Unprotect("SHEET_PASSWORD")
                ' Unlike the other loops, this one goes up to RowCount itself: with ten used rows
                ' from row 0, i reaches 10, a blank row past the used range, so the Exit For below
                ' ends the loop there.
                For i As Integer = 2 To WorkbookView1.ActiveWorkbook.Worksheets(0).UsedRange.RowCount
                    If .Item(i, 0).Text.Length > 0 Then
                        ' Find returns the first listed item whose symbol equals the cell text.
                        Dim listedStock As sharedparams.StockItem = sharedparams.lstStocks.Find(Function(x) x.xSymbol = .Item(i, 0).Text)
                        ' A symbol missing from the listings finds an empty item; its row stays as it is.
                        If listedStock.xName IsNot Nothing Then
                            .Item(i, 1).Value = listedStock.xName
                            .Item(i, 2).Value = listedStock.xLastSale
                            .Item(i, 3).Value = listedStock.xIndustry
                            .Item(i, 4).Value = listedStock.xExchange
                        End If
                    Else
                        Exit For
                    End If
                Next
                ' Protection goes back on before Save so the stored file keeps the sheet
                ' protected.
                WorkbookView1.ActiveWorkbook.Worksheets(0).Protect("SHEET_PASSWORD")
                WorkbookView1.ActiveWorkbook.Save()
            End With
            .ReleaseLock()
        End With

    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SplitContainer1.Panel2Collapsed = True
        activeTab = "Watchlist"

        Dim fX As frmInfo


        ' A zero CashVal counts as not set; the settings dialog is modal, so loading waits until
        ' it closes.
        If My.Settings.CashVal = 0 Then
            MetroSet_UI.Forms.MetroSetMessageBox.Show(Me, "Please set a starting Cash Value from the Settings dialog", "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Dim ss As New frmAnalysisSettings
            ss.ShowDialog()
        End If

        ' This runs only when the stored infoupshown value differs from AppVer. It shows the
        ' notice and frmInfo, then fills any newer workbook templates with the user's rows.
        If My.Settings.infoupshown <> My.Settings.AppVer Then
            MetroSet_UI.Forms.MetroSetMessageBox.Show(Me, "Notice: This application requires internet access and will frequently download and access online trade data from Yahoo Finance and TradingView, consuming data.", "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            fX = New frmInfo
            fX.ShowDialog()
            Dim mmchk As Boolean
            ' Watchlist migration copies columns 0 to 4 of each row, from index 2 up to the first
            ' blank symbol, into the same cells of the template's first sheet. The template is
            ' then saved over MarketInvestorPro.xlsx.
            If My.Computer.FileSystem.FileExists(Application.StartupPath & "\data\MarketInvestorPro-new.xlsx") Then
                Dim wbx As SpreadsheetGear.IWorkbook = SpreadsheetGear.Factory.GetWorkbook(Application.StartupPath & "\data\MarketInvestorPro-new.xlsx")
                Dim wsx As SpreadsheetGear.IWorksheet = wbx.Worksheets(0)

                WorkbookView1.GetLock()
                WorkbookView1.ActiveWorkbook.ActiveWorksheet.Unprotect("SHEET_PASSWORD")

                ' Unprotect sheets
                wsx.Unprotect("SHEET_PASSWORD")
                For i As Integer = 2 To WorkbookView1.ActiveWorkbook.Worksheets(0).UsedRange.RowCount - 1
                    If WorkbookView1.ActiveWorkbook.Worksheets(0).Cells(i, 0).Text = "" Then
                        Exit For
                    Else
                        wsx.Cells(i, 0).Value = WorkbookView1.ActiveWorkbook.Worksheets(0).Cells(i, 0).Value
                        wsx.Cells(i, 1).Value = WorkbookView1.ActiveWorkbook.Worksheets(0).Cells(i, 1).Value
                        wsx.Cells(i, 2).Value = WorkbookView1.ActiveWorkbook.Worksheets(0).Cells(i, 2).Value
                        wsx.Cells(i, 3).Value = WorkbookView1.ActiveWorkbook.Worksheets(0).Cells(i, 3).Value
                        wsx.Cells(i, 4).Value = WorkbookView1.ActiveWorkbook.Worksheets(0).Cells(i, 4).Value

                    End If
                Next

                WorkbookView1.ActiveWorkbook.ActiveWorksheet.Protect("SHEET_PASSWORD")
                wsx.Protect("SHEET_PASSWORD")
                ' After Close the view has no active workbook, so nothing further may use it
                ' before the restart below.
                WorkbookView1.ActiveWorkbook.Close()
                WorkbookView1.ReleaseLock()

                wbx.SaveAs(Application.StartupPath & "\data\MarketInvestorPro.xlsx", SpreadsheetGear.FileFormat.OpenXMLWorkbook)
                mmchk = True

            End If
            'porfolio file


            If My.Computer.FileSystem.FileExists(Application.StartupPath & "\data\Portfolio-new.xlsx") Then

                ' Portfolio migration copies columns 0 to 13 from the sheet named by PortfolioName
                ' into sheet 0 of the template. If the saved file holds only that sheet, the
                ' constructor after restart copies it under the portfolio name, so the rows land
                ' in the portfolio sheet.
                Dim wbx As SpreadsheetGear.IWorkbook = SpreadsheetGear.Factory.GetWorkbook(Application.StartupPath & "\data\Portfolio-new.xlsx")
                Dim wsx As SpreadsheetGear.IWorksheet = wbx.Worksheets(0)

                wbPortfolio.GetLock()
                For i As Integer = 2 To wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).UsedRange.RowCount - 1
                    If wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 0).Text = "" Then
                        Exit For
                    Else
                        wsx.Cells(i, 0).Value = wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 0).Value
                        wsx.Cells(i, 1).Value = wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 1).Value
                        wsx.Cells(i, 2).Value = wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 2).Value
                        wsx.Cells(i, 3).Value = wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 3).Value
                        wsx.Cells(i, 4).Value = wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 4).Value
                        wsx.Cells(i, 5).Value = wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 5).Value
                        wsx.Cells(i, 6).Value = wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 6).Value
                        wsx.Cells(i, 7).Value = wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 7).Value
                        wsx.Cells(i, 8).Value = wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 8).Value
                        wsx.Cells(i, 9).Value = wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 9).Value
                        wsx.Cells(i, 10).Value = wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 10).Value
                        wsx.Cells(i, 11).Value = wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 11).Value
                        wsx.Cells(i, 12).Value = wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 12).Value
                        wsx.Cells(i, 13).Value = wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 13).Value

                    End If
                Next

                wbPortfolio.ActiveWorkbook.Close()
                wbPortfolio.ReleaseLock()
                wbx.SaveAs(Application.StartupPath & "\data\Portfolio.xlsx", SpreadsheetGear.FileFormat.OpenXMLWorkbook)
                mmchk = True

            End If
            ' mmchk is set only when at least one template file was found and saved; with neither
            ' present, loading continues below.
            If mmchk = True Then
                MetroSet_UI.Forms.MetroSetMessageBox.Show(Me, "This application will now restart automatically to complete updates.", "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                exitwithoutsaving = True
                Application.Restart()
                ' The workbooks are closed: the rest of the start belongs to the restarted program.
                Exit Sub
            End If

        End If

        ' This is reached only when no migration restart happened.
        SetWatchlistMatches()
        GetMarketStatus()
        ' The Finnhub client settings are stored in sharedparams before tmrStart is started.
        sharedparams.settings = New FinnHubNet.FinnSettings With {.ApiKey = "YOUR_FINNHUB_API_KEY", .BaseURL = "https://finnhub.io/", .Version = "/api/v1"}
        tmrStart.Start()
        ' picWait spans the form's width as it is at load time.
        picWait.Width = Width
    End Sub

    Private Sub frmKeydown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

    End Sub

    ''' <summary>
    ''' Recolors the watchlist: every row from index 2 is reset to black, then rows whose column 0
    ''' symbol equals column 1 of a portfolio row without "--" in column 8 turn blue. Each portfolio
    ''' row is compared with every watchlist row, so the work grows as their product. Locks are
    ''' taken on the watchlist view first, then the portfolio view.
    ''' </summary>
    Public Sub SetWatchlistMatches()
        With WorkbookView1
            .GetLock()
            wbPortfolio.GetLock()
            Dim watchCells As SpreadsheetGear.IRange = .ActiveWorkbook.Worksheets(0).Cells
            Dim portfolioCells As SpreadsheetGear.IRange = wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells
            .ActiveWorkbook.Worksheets(0).Unprotect("SHEET_PASSWORD")
            For i As Integer = 2 To .ActiveWorkbook.Worksheets(0).UsedRange.RowCount - 1
                ' Resetting first clears blue left from an earlier call for symbols that no longer
                ' match.
                watchCells(i, 0).EntireRow.Font.Color = SpreadsheetGear.Colors.Black
            Next
            For i As Integer = 2 To wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).UsedRange.RowCount - 1
                If wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 8).Text.Contains("--") = False Then
                    For j As Integer = 2 To .ActiveWorkbook.Worksheets(0).UsedRange.RowCount - 1
                        'color cells
                        If watchCells(j, 0).Text = portfolioCells(i, 1).Text Then
                            watchCells(j, 0).EntireRow.Font.Color = SpreadsheetGear.Colors.Blue
                        End If
                    Next
                End If
            Next
            ' Protection is restored before either lock is released.
            .ActiveWorkbook.Worksheets(0).Protect("SHEET_PASSWORD")
            .ReleaseLock()
            wbPortfolio.ReleaseLock()
        End With
    End Sub

    Public Sub OnLoadingStateChanged(sender As Object, args As LoadingStateChangedEventArgs)

    End Sub

End Class
