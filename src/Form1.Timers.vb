Imports FinnHubNet.API.DTO
Imports FinnHubNet.API
Imports SpreadsheetGear
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports CefSharp
Imports CefSharp.WinForms
Imports System.Threading
Imports TimeZones
Imports YahooFinanceApi
Imports System.ComponentModel

Partial Public Class Form1

    'Required by the Windows Form Designer

    ''' <summary>
    ''' Display historical indicators for current symbol
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnHistoricalIndicators_Click(sender As Object, e As EventArgs) Handles btnHistoricalIndicators.Click

        Dim boolFound As Boolean = False

        wbPortfolio.GetLock()

        Dim cells As IRange = wbPortfolio.ActiveWorkbook.Worksheets.Item(My.Settings.PortfolioName).Cells

        Dim lstTTypes As New List(Of String)
        Dim lstPrice As New List(Of String)
        Dim lstinfo As New List(Of String)

        ' Every sheet except index 0 is scanned; the cells set above is replaced on the first
        ' pass.
        For I As Integer = 1 To wbPortfolio.ActiveWorkbook.Worksheets.Count - 1
            cells = wbPortfolio.ActiveWorkbook.Worksheets.Item(I).Cells

            For R As Integer = 2 To wbPortfolio.ActiveWorkbook.Worksheets.Item(I).UsedRange.RowCount - 1
                If cells(R, 1).Text = currSym Then
                    ' This is reached only when the symbol matches, so it is false only when
                    ' currSym is empty. In that case the first blank symbol cell ends that sheet's
                    ' scan.
                    If cells(R, 1).Text.Length > 0 Then
                        ' A "--" in column 8 marks a closed trade, recorded as "entry~exit" from
                        ' columns 0 and 10.
                        If cells(R, 8).Text = "--" Then 'if closed, use exit trade type
                            Dim strAdd As String = cells(R, 0).Text & "~" & cells(R, 10).Text
                            lstTTypes.Add(strAdd)
                            boolFound = True
                        Else 'if open, use entry type
                            Dim strAdd As String = cells(R, 0).Text
                            lstTTypes.Add(strAdd)
                            boolFound = True
                        End If

                        ' One item goes into each of the three lists per matched row, so they stay
                        ' the same length and index-aligned.
                        lstPrice.Add(cells(R, 13).Text) 'important add price
                        lstinfo.Add(cells(R, 5).Text & "~" & cells(R, 6).Text & "~" & cells(R, 7).Text & "~" & cells(R, 9).Text & "~" & cells(R, 11).Text & "~" & cells(R, 12).Text & "~" & cells(R, 13).Text)
                    Else
                        Exit For
                    End If
                End If
            Next

        Next

        wbPortfolio.ReleaseLock()

        If boolFound = True Then 'if no historical then this will be false
            ' Only one history window exists at a time. A later click, even for another symbol,
            ' brings the existing window forward without rebuilding its lists.
            If frmHistorical Is Nothing Then
                Dim frmx As New frmHistory(currSym, lstTTypes, lstinfo, lstPrice)
                frmHistorical = frmx
                lvFrmHistorical = New System.Windows.Forms.ListViewItem()
                lvFrmHistorical.ImageIndex = 2
                lvFrmHistorical.ToolTipText = "Historical Indicators"
                lvWindows.Items.Add(lvFrmHistorical)
                frmx.Show()
            Else
                frmHistorical.BringToFront()
            End If
        Else
            MetroSet_UI.Forms.MetroSetMessageBox.Show(Me, "No previous trades found", "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub

    ''' <summary>
    ''' pause both the news panels by clicking switch button
    ''' This can help save the pads memory
    ''' </summary>
    ''' <param name="sender"></param>
    Private Sub SwitchPauseNews_SwitchedChanged(sender As Object) Handles SwitchPauseNews.SwitchedChanged
        ' Any exception is swallowed, so if the company panel fails, the general panel is left
        ' unchanged.
        Try
            If SwitchPauseNews.Switched = True Then
                'pausing and stopping the memory-intensive updating news items effectively makes the cpu and memory happy
                'restarting the timers will insure a quick update of the news after starting back up
                ctrlxCompanyNews.tmrNews.Stop()
                ctrlxGenNews.tmrNews.Stop()
                ctrlxCompanyNews.btnRenew.Text = "Paused (Click to renew)"
                ctrlxGenNews.btnRenew.Text = "Paused (Click to renew)"
            Else
                'resuming and starting timer, this is the default state
                ctrlxCompanyNews.tmrNews.Start()
                ctrlxGenNews.tmrNews.Start()
                ' Timer.Start waits a full interval before its first tick, so the panels are
                ' refreshed here right away.
                ctrlxCompanyNews.DoNews()
                ctrlxGenNews.DoNews()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Handle when the main tab changes
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub tabMain_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabMain.SelectedIndexChanged
        ' Branching is on the tab's caption, so renaming "Watchlist" or "Portfolio" makes these
        ' branches never run.
        activeTab = tabMain.SelectedTab.Text

        'watchlist tab
        If activeTab = "Watchlist" Then
            If isLicensed = True Then
                btnMoveUp.Enabled = True
                btnMoveDown.Enabled = True
                btnReport.Enabled = True
            End If
            ' This is the license gate: unlicensed users get a disabled panel whatever the
            ' buttons' own state.
            rbpWatch.Enabled = isLicensed
            rbpWatch.Text = "Watchlist"
            btnNewStock.Text = "Add Stock" 'change button click events
            btnRemStock.Text = "Remove Stock"
            btnFinder.Text = "Stock Finder"

            lblStockPrice.Text = strStockDat 'set the current stock price in text view

            WorkbookView1.GetLock()
            Dim cells As IRange = WorkbookView1.ActiveWorkbook.Worksheets.Item(0).Cells
            Dim strSymbol As String = ""
            Dim boolDidChange As Boolean = False
            ' Rows are zero-based and rows 0 and 1 are never read as data, so a stored row of 0 or
            ' 1 means no selection. The watchlist keeps the symbol in column 0, the portfolio in
            ' column 1.
            If activeRow > 1 Then
                If cells(activeRow, 0).Text <> "" Then
                    strSymbol = cells(activeRow, 0).Text
                    ' Only an actual symbol change refreshes the chart and restarts the fetch.
                    ' Returning to a tab on the same row does nothing more.
                    If currSym <> strSymbol.ToUpper Then boolDidChange = True

                    currSym = strSymbol.ToUpper
                    btnSelectedStock.Text = strSymbol.ToUpper
                    If boolDidChange = True Then
                        Try
                            ' If no matching item is found, the exception is swallowed and
                            ' strHTMLStock keeps the previous symbol's value. The fetch below
                            ' still starts.
                            currStock = lstStocks.Find(Function(x) x.xSymbol = currSym)
                            Dim strTmp As String = currStock.xSymbol.ToUpper
                            ' Chart symbols use the form "EXCHANGE:SYMBOL", with "^" written as
                            ' "/P". For example, "ABC^B" on "NYSE" becomes "NYSE:ABC/PB".
                            If strTmp.Contains("^") = True Then
                                strTmp = strTmp.Replace("^", "/P")
                            End If
                            strHTMLStock = currStock.xExchange.ToUpper & ":" & strTmp
                            If frmTDViewOpen = True Then
                                frmTVTechIndicators.strIn = strHTMLStock
                                frmTDView.SetStockHTML()
                            End If
                        Catch ex As Exception

                        End Try
                        If currSym <> "" Then
                            tmrFetchData.Start()
                        End If

                    End If

                End If

            End If
            WorkbookView1.ReleaseLock()
            picUpDown.Visible = True
            Try
                ' lstQuotePriceData(1) holds the change as percent text. If the list is Nothing or
                ' has fewer than two items, the Catch leaves the price black.
                If lstQuotePriceData(1).Contains("-") = True Then
                    lblStockPrice.ForeColor = Color.Red
                    picUpDown.Image = My.Resources.bigsub2
                Else
                    lblStockPrice.ForeColor = Color.Green
                    picUpDown.Image = My.Resources.bigadd2
                End If
                ' This runs after the sign test, so an exact "0.00%" overrides green. "-0.00%"
                ' does not match and stays red.
                If lstQuotePriceData(1) = "0.00%" Then
                    lblStockPrice.ForeColor = Color.Black
                    picUpDown.Image = My.Resources.bigeq
                End If
            Catch ex As Exception
                lblStockPrice.ForeColor = Color.Black
            End Try
        End If

        'portfolio tab
        If activeTab = "Portfolio" Then
            If isLicensed Then
                btnReport.Enabled = True
            End If
            rbpWatch.Enabled = isLicensed
            rbpWatch.Text = "Portfolio"
            ' Moving rows is a watchlist-only action, so these are disabled even when licensed.
            btnMoveUp.Enabled = False
            btnMoveDown.Enabled = False
            btnNewStock.Text = "Add Trade" 'change button click events
            btnRemStock.Text = "Remove Trade"
            btnFinder.Text = "Current Price"

            wbPortfolio.GetLock()
            Dim cells As IRange = wbPortfolio.ActiveWorkbook.Worksheets.Item(My.Settings.PortfolioName).Cells
            Dim strSymbol As String = ""
            Dim boolDidChange As Boolean = False
            If activeRowportfolio > 1 Then
                If cells(activeRowportfolio, 1).Text <> "" Then
                    strSymbol = cells(activeRowportfolio, 1).Text
                    If currSym <> strSymbol.ToUpper Then boolDidChange = True
                    currSym = strSymbol.ToUpper
                    btnSelectedStock.Text = strSymbol.ToUpper
                    If boolDidChange Then
                        Try
                            currStock = lstStocks.Find(Function(x) x.xSymbol = currSym)
                            Dim strTmp As String = currStock.xSymbol.ToUpper
                            If strTmp.Contains("^") = True Then
                                strTmp = strTmp.Replace("^", "/P")
                            End If
                            strHTMLStock = currStock.xExchange.ToUpper & ":" & strTmp
                            If frmTDViewOpen = True Then
                                frmTVTechIndicators.strIn = strHTMLStock
                                frmTDView.SetStockHTML()
                            End If
                        Catch ex As Exception

                        End Try
                        If currSym <> "" Then
                            tmrFetchData.Start()
                        End If

                    End If

                End If
            End If
            wbPortfolio.ReleaseLock()

        End If


    End Sub
    ''' <summary>
    ''' related to lvWindows in status bar
    '''  main window is at position 0
    '''  clicking an item brings the matching window back
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub lvWindows_Click(sender As Object, e As EventArgs) Handles lvWindows.Click
        BringWindowBack()
    End Sub
    ''' <summary>
    ''' date util
    ''' </summary>
    ''' <param name="start"></param>
    ''' <param name="day"></param>
    ''' <returns></returns>
    Public Shared Function GetNextWeekday(ByVal start As DateTime, ByVal day As DayOfWeek) As DateTime
        ' Returns start itself when it already falls on day, keeping its time of day. Saturday to
        ' Monday is (1 - 6 + 7) Mod 7 = 2 days; Monday to Monday is 0.
        Dim daysToAdd As Integer = (CInt(day) - CInt(start.DayOfWeek) + 7) Mod 7
        Return start.AddDays(daysToAdd)
    End Function
    ''' <summary>
    ''' The next time hh:mm comes round after the given time: today while it is still ahead,
    ''' otherwise the next day that is neither a Saturday, a Sunday nor in the holiday list.
    ''' </summary>
    Public Shared Function NextBell(hh As Integer, mm As Integer, after As DateTime, holidays As List(Of DateTime)) As DateTime
        Dim bell As DateTime = after.Date.AddHours(hh).AddMinutes(mm)
        While bell <= after OrElse bell.DayOfWeek = DayOfWeek.Saturday OrElse bell.DayOfWeek = DayOfWeek.Sunday OrElse holidays.Contains(bell.Date)
            bell = bell.AddDays(1)
        End While
        Return bell
    End Function
    ''' <summary>
    ''' countdown to next market state (PRE, OPEN, POST, CLOSED)
    ''' </summary>
    Public Sub DoTime() 'handle to bell booksheet
        Dim strState As String = "CLOSED"
        Dim system_timezone As Object = TimeZones.TimeZoneService.FindSystemTimeZoneById("Eastern Standard Time")
        ' Rebuilt from Now to drop the milliseconds, and marked Local for the Eastern conversion.
        Dim currentDateTime As Object = New DateTime(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day, DateTime.Now.Hour, DateTime.Now.Minute, DateTime.Now.Second, DateTimeKind.Local)
        Dim targetDateTime As Object = system_timezone.ConvertTime(currentDateTime)
        ' The conversion result is parsed from its text, written as "M/d/yyyy h:mm:ss AM" whatever
        ' the machine's culture.
        Dim strin As String = CDate(targetDateTime).ToString("M/d/yyyy h:mm:ss tt", Globalization.CultureInfo.InvariantCulture)
        Dim stringParts As String() = strin.Split(New Char() {" "c})
        Dim stringDate As String() = stringParts(0).Split(New Char() {"/"c})
        Dim stringTime As String() = stringParts(1).Split(New Char() {":"c})
        Dim AMPM As String = stringParts(2)
        Dim intHour As Integer = CInt(stringTime(0))
        ' Converts the 12-hour clock to 0-23. "1 PM" becomes 13, "12 PM" stays 12 and "12 AM"
        ' becomes 0.
        If AMPM = "PM" And intHour < 12 Then
            intHour = intHour + 12
        ElseIf AMPM = "AM" And intHour = 12 Then
            intHour = 0
        End If
        Dim dEST As DateTime = New DateTime(CInt(stringDate(2)), CInt(stringDate(0)), CInt(stringDate(1)), intHour, CInt(stringTime(1)), CInt(stringTime(2)))

        Dim lstHolidays As New List(Of DateTime)
        wbBell.GetLock()
        Dim cellsHolidays As IRange = wbBell.ActiveWorkbook.Worksheets.Item(1).Cells
        Dim cellsBellTimes As IRange = wbBell.ActiveWorkbook.Worksheets.Item(0).Cells
        '  [A1]<--start time premarket        [B1]<--end time premarket
        '  [A2]<--start time market           [B2]<--end time market
        '  [A3]<--start time aftermarket      [B3]<--end time aftermarket

        'string of hours and minutes and seconds to military time
        Dim strA As String() = cellsBellTimes(1, 1).Text.Split(New Char() {":"c})
        Dim strB As String() = cellsBellTimes(1, 2).Text.Split(New Char() {":"c})
        Dim strC As String() = cellsBellTimes(2, 1).Text.Split(New Char() {":"c})
        Dim strD As String() = cellsBellTimes(2, 2).Text.Split(New Char() {":"c})
        Dim strE As String() = cellsBellTimes(3, 1).Text.Split(New Char() {":"c})
        Dim strF As String() = cellsBellTimes(3, 2).Text.Split(New Char() {":"c})
        Dim PRE_HH As Integer = CInt(strA(0))
        Dim OPEN_HH As Integer = CInt(strB(0))
        Dim OPEN_HH2 As Integer = CInt(strC(0))
        Dim CLOSE_HH As Integer = CInt(strD(0))
        Dim POST_HH As Integer = CInt(strE(0))
        Dim POST_HH2 As Integer = CInt(strF(0))
        Dim PRE_MM As Integer = CInt(strA(1))
        Dim OPEN_MM As Integer = CInt(strB(1))
        Dim OPEN_MM2 As Integer = CInt(strC(1))
        Dim CLOSE_MM As Integer = CInt(strD(1))
        Dim POST_MM As Integer = CInt(strE(1))
        Dim POST_MM2 As Integer = CInt(strF(1))

        'get list of stock holidays
        For I As Integer = 1 To wbBell.ActiveWorkbook.Worksheets.Item(1).UsedRange.RowCount - 1
            If cellsHolidays(I, 0).Text = "" Then
                Exit For
            End If
            Dim strtmpArray As String() = cellsHolidays(I, 0).Text.Split(New Char() {"/"c})
            Dim dtmp As DateTime = New DateTime(CInt(strtmpArray(2)), CInt(strtmpArray(0)), CInt(strtmpArray(1)))
            lstHolidays.Add(dtmp)
        Next
        wbBell.ReleaseLock()

        ' The weekend test uses the day in New York (dEST), not the day of the local clock.
        Dim day As String = dEST.DayOfWeek.ToString()

        Dim boolIsWeekend As Boolean = False
        Dim currPre As DateTime = NextBell(PRE_HH, PRE_MM, dEST, lstHolidays)
        Dim currOpen As DateTime = NextBell(OPEN_HH2, OPEN_MM2, dEST, lstHolidays)
        Dim currPost As DateTime = NextBell(POST_HH, POST_MM, dEST, lstHolidays)
        If day = "Saturday" Or day = "Sunday" Then
            strState = "CLOSED"
            ' Set True on weekends so the weekday branch below is skipped.
            boolIsWeekend = True
            Dim currPreSpan As TimeSpan = currPre.Subtract(dEST)

            lblCurrESTTime.Text = dEST.ToString
            lblCurrLocalTime.Text = DateTime.Now.ToString
            lblCountDown.Text = currPreSpan.Days & " D - " & currPreSpan.Hours & " H : " & currPreSpan.Minutes & " M : " & currPreSpan.Seconds & " S"
            lblCountDownTitle.Text = "Pre-Market ETA:"

        End If

        If boolIsWeekend = False Then
            'now set the markets active state
            Dim nHour As Integer = dEST.Hour
            Dim nMinute As Integer = dEST.Minute
            Dim nTime As Integer = nHour * 60 + nMinute
            ' A holiday stays CLOSED all day, whatever the session times say.
            If Not lstHolidays.Contains(dEST.Date) Then
                'pre
                If nTime >= PRE_HH * 60 + PRE_MM And nTime <= OPEN_HH * 60 + OPEN_MM Then
                    strState = "PRE"
                End If
                'open
                If nTime >= OPEN_HH2 * 60 + OPEN_MM2 And nTime <= CLOSE_HH * 60 + CLOSE_MM Then
                    strState = "OPEN"
                End If
                'post
                If nTime >= POST_HH * 60 + POST_MM And nTime <= POST_HH2 * 60 + POST_MM2 Then
                    strState = "POST"
                End If
            End If

            Dim currPreSpan As TimeSpan = currPre.Subtract(dEST)
            Dim currOpenSpan As TimeSpan = currOpen.Subtract(dEST)
            Dim currPostSpan As TimeSpan = currPost.Subtract(dEST)

            lblCurrESTTime.Text = dEST.ToString
            lblCurrLocalTime.Text = DateTime.Now.ToString

            ' Each state counts down to the next event. PRE counts to the open start
            ' (currOpenSpan), OPEN to the post-market start (currPostSpan), and POST and CLOSED to
            ' the next premarket (currPreSpan).
            Select Case strState

                Case "PRE"
                    lblCountDown.Text = currOpenSpan.Days & " D - " & currOpenSpan.Hours & " H : " & currOpenSpan.Minutes & " M : " & currOpenSpan.Seconds & " S"
                    lblCountDownTitle.Text = "Market ETA:"
            End Select

            Select Case strState

                Case "OPEN"
                    lblCountDown.Text = currPostSpan.Days & " D - " & currPostSpan.Hours & " H : " & currPostSpan.Minutes & " M : " & currPostSpan.Seconds & " S"
                    lblCountDownTitle.Text = "Post-Market ETA:"
            End Select
            Select Case strState

                Case "POST"
                    lblCountDown.Text = currPreSpan.Days & " D - " & currPreSpan.Hours & " H : " & currPreSpan.Minutes & " M : " & currPreSpan.Seconds & " S"
                    lblCountDownTitle.Text = "Pre-Market ETA:"
            End Select
            Select Case strState

                Case "CLOSED"
                    lblCountDown.Text = currPreSpan.Days & " D - " & currPreSpan.Hours & " H : " & currPreSpan.Minutes & " M : " & currPreSpan.Seconds & " S"
                    lblCountDownTitle.Text = "Pre-Market ETA:"
            End Select

        End If
    End Sub

    ''' <summary>
    ''' See if we can start out timer. we want to start on a sec != 5
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub tmrBellC_Tick(sender As Object, e As EventArgs) Handles tmrBellC.Tick
        ' Waits until the clock second is a multiple of 5, then switches to a 5000 ms interval so
        ' updates stay near :00, :05, :10. got5 is never cleared, so this alignment happens only
        ' once.
        If got5 = False Then
            If Date.Now.Second Mod 5 = 0 Then
                got5 = True
                tmrBellC.Interval = 5000 'start full update timer
                DoTime() 'now start time call
            End If
        Else
            DoTime()
        End If
    End Sub

    ''' <summary>
    ''' Main timer
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub tmrFetchData_Tick(sender As Object, e As EventArgs) Handles tmrFetchData.Tick
        ' The status label serves as the busy flag: while it reads "Fetching Data..." ticks are
        ' ignored. Stopping the timer before RunWorkerAsync keeps a later tick from starting the
        ' worker while it is still busy, which would throw.
        If lblStat.Text = "Fetching Data..." Then Exit Sub

        tmrFetchData.Stop()
        bwFetchData.RunWorkerAsync()

    End Sub

    Private Sub bwFetchData_DoWork(sender As Object, e As DoWorkEventArgs) Handles bwFetchData.DoWork
        ' DoWork runs off the UI thread, so every control access goes through Me.Invoke. When
        ' offline, the timer is restarted here so the next tick retries.
        If CheckForInternetConnection() = False Then
            Me.Invoke(Sub()
                          lblStat.Text = "Could not connect to online data..."
                          tmrFetchData.Start()
                      End Sub)
            Exit Sub
        End If
        Me.Invoke(Sub()
                      lblStockPrice.Text = "Connecting..." & vbCrLf & "Please Wait..."
                      lblStockPrice.ForeColor = Color.Black
                      picUpDown.Image = My.Resources.bigeq
                      If lstXQ Is Nothing = False Then
                          lstXQ.Clear()
                      End If

                      ' GetYahooData runs on the UI thread inside Invoke. Invoke waits for it, so
                      ' RunWorkerCompleted fires only after it returns.
                      GetYahooData()
                  End Sub)
    End Sub

    Private Sub bwFetchData_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bwFetchData.RunWorkerCompleted
        If boolNews Then
            btnFundamental.PerformClick()
            btnFundamental.PerformClick()
        End If
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
