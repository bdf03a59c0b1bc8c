' Reads the market state of AAPL from Yahoo Finance and shows it on the status button as a label
' and a green, red or yellow icon, also storing the label in sharedparams.ysMarketState. After a
' successful query, it refreshes the Yahoo data, swaps a freshly loaded workbook into wbBell under
' its lock, and then calls DoTime.
Imports YahooFinanceApi

Partial Class Form1

    Public Async Sub GetMarketStatus()
        ' Stopping the timer keeps a new tick from starting a second query while this one is still
        ' awaiting; every way out restarts it.
        tmrStatus.Stop()
        ' Without a connection, only the message is shown and the status timer restarted, so the
        ' button keeps its previous state.
        If Not CheckForInternetConnection() Then
            lblStat.Text = "Could not connect to online data..."
            tmrStatus.Start()
            Exit Sub
        End If

        Try
            ' Only the symbol and market state fields are requested, and the state of this one
            ' ticker is taken as the market's state.
            Dim securities As IReadOnlyDictionary(Of String, Security) = Await Yahoo.Symbols("AAPL").Fields(Field.Symbol, Field.MarketState).QueryAsync()
            Dim mState As String = securities("AAPL").MarketState

            ' REGULAR maps to green and CLOSED to red, while the pre- and post-market values map
            ' to yellow; any other value leaves the button and ysMarketState unchanged.
            If mState = "REGULAR" Or mState = "CLOSED" Then
                If mState = "REGULAR" Then
                    sharedparams.ysMarketState = "Regular"
                    btnMStatusv2.Text = sharedparams.ysMarketState
                    btnMStatusv2.SmallImage = My.Resources.statusgreen
                    btnMStatusv2.Image = My.Resources.statusgreen
                End If
                If mState = "CLOSED" Then
                    sharedparams.ysMarketState = "Closed"
                    btnMStatusv2.Text = sharedparams.ysMarketState
                    btnMStatusv2.SmallImage = My.Resources.statusred
                    btnMStatusv2.Image = My.Resources.statusred
                End If
            Else
                If mState = "PREPRE" Then
                    sharedparams.ysMarketState = "Post"
                    btnMStatusv2.Text = sharedparams.ysMarketState
                    btnMStatusv2.SmallImage = My.Resources.statusyellow
                    btnMStatusv2.Image = My.Resources.statusyellow
                End If
                If mState = "PRE" Then
                    sharedparams.ysMarketState = "Pre"
                    btnMStatusv2.Text = sharedparams.ysMarketState
                    btnMStatusv2.SmallImage = My.Resources.statusyellow
                    btnMStatusv2.Image = My.Resources.statusyellow
                End If
                ' Contains matches every value holding POST, such as POSTPOST, so all of them show
                ' as "Post".
                If mState.Contains("POST") Then
                    sharedparams.ysMarketState = "Post"
                    btnMStatusv2.Text = sharedparams.ysMarketState
                    btnMStatusv2.SmallImage = My.Resources.statusyellow
                    btnMStatusv2.Image = My.Resources.statusyellow
                End If
            End If

            modYHData.GetYahooData()
            ' ReleaseLock sits in a Finally so a failed workbook load still frees the lock.
            wbBell.GetLock()
            Try
                Dim wb As SpreadsheetGear.IWorkbook = SpreadsheetGear.Factory.GetWorkbook(Application.StartupPath & "\data\mtime.xlsx", System.Globalization.CultureInfo.CurrentCulture)
                wbBell.ActiveWorkbook = wb
            Finally
                wbBell.ReleaseLock()
            End Try
            ' DoTime is called only after the new workbook is in place.
            DoTime()
        Finally
            ' The bell countdown restarts after DoTime has run with the new workbook, and both
            ' timers restart when the query or the reload fails.
            tmrBellC.Start()
            tmrStatus.Start()
        End Try
    End Sub
End Class
