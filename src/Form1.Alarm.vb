' Closes portfolio trades after an alarm check and runs the timers behind that check.
' AutoCloseTrade asks the user to confirm closing row jk of the portfolio sheet at a take-profit
' or stop-loss price. On Yes it writes the exit price, the sell date and the profit and
' holding-period formulas into that row. The alarm button and tmrAlarm's tick both reset
' tmrGetAllI to 2, disable wbPortfolio and start tmrGetAllCurr; the button also starts tmrAlarm,
' which stops itself on every tick. Sheet reads and writes here sit between GetLock and
' ReleaseLock.
Imports Skender.Stock.Indicators
Imports System.Net
Imports sharedparams
Imports System.Drawing.Color


Imports SpreadsheetGear
Imports SpreadsheetGear.Drawing
Imports SpreadsheetGear.Drawing.Color
Imports SpreadsheetGear.Advanced.Cells
Imports System.Drawing
Imports MetroSet_UI.Forms

Partial Public Class Form1

#Region "AI Tr Decision"
	''' <summary>
	''' jk is a zero-based sheet row, bProfit picks xTP over xSL as the exit price, and strMess is
	''' shown under the confirmation question.
	''' </summary>
	Public Sub AutoCloseTrade(jk As Integer, xTP As Double, xSL As Double, xClose As Double, bProfit As Boolean, strMess As String)
		' Month and day are not zero-padded; the string is stored in column K, and the day-count
		' formula subtracts column A from it.
		Dim dSellDate As String = DateTime.Now.Year & "-" & DateTime.Now.Month & "-" & DateTime.Now.Day
		' The lock stays held while the modal dialog waits, so anything else calling GetLock waits
		' until the user answers.
		wbPortfolio.GetLock()
		Dim strTicker As String = wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(jk, 1).Text
		Dim strDate As String = wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(jk, 0).Text


		If Not wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(jk, 5).Text.Contains("-") Then
			If bProfit Then
				' Answering No leaves the row untouched, and the lock is still released at the
				' end.
				Dim dsMa As DialogResult = MetroSetMessageBox.Show(Me, "Close out position(s) on " & strTicker & " From " & strDate & " at TP: $" & xTP & "?" & vbCrLf & strMess, "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
				If dsMa = DialogResult.No Then
				ElseIf dsMa = DialogResult.Yes Then
					' Column J receives the exit price rounded to two decimals.
					wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(jk, 9).Value = Math.Round(xTP, 2)
					wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(jk, 10).Value = dSellDate
					' Cells takes zero-based indices but A1 formulas are one-based, hence jk + 1:
					' with jk = 4 this writes =(J5-G5)*F5, the price difference times column F.
					wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(jk, 11).Value = "=(J" & (jk + 1) & "-G" & (jk + 1) & ")*F" & (jk + 1)
					If wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(jk, 10).Text <> "" Then
						' With jk = 4 this writes ="in "&IF(K5="","",K5-A5)&" Day(s)", the days
						' from the date in A to the sell date in K.
						wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(jk, 12).Value = "=""in ""&IF(K" & (jk + 1) & "="""","""",K" & (jk + 1) & "-A" & (jk + 1) & ")&"" Day(s)"""
					Else
						wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(jk, 12).Value = ""
					End If
					' The leading apostrophe makes the cell hold the text "--" rather than a
					' number or formula.
					wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(jk, 8).Value = "'--"
					wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(jk, 1).Select()
				End If
			Else
				' Same writes as the take-profit path, but the prompt and column J use xSL.
				Dim dsMa As DialogResult = MetroSetMessageBox.Show(Me, "Close out position(s) on " & strTicker & " From " & strDate & " at SL: $" & xSL & "?" & vbCrLf & strMess, "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
				If dsMa = DialogResult.No Then
				ElseIf dsMa = DialogResult.Yes Then
					wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(jk, 9).Value = Math.Round(xSL, 2)
					wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(jk, 10).Value = dSellDate
					wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(jk, 11).Value = "=(J" & (jk + 1) & "-G" & (jk + 1) & ")*F" & (jk + 1)
					If wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(jk, 10).Text <> "" Then
						wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(jk, 12).Value = "=""in ""&IF(K" & (jk + 1) & "="""","""",K" & (jk + 1) & "-A" & (jk + 1) & ")&"" Day(s)"""
					Else
						wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(jk, 12).Value = ""
					End If
					wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(jk, 8).Value = "'--"
					wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(jk, 1).Select()
				End If
			End If
		Else
			If bProfit Then
				Dim dsMa As DialogResult = MetroSetMessageBox.Show(Me, "Close out position(s) on " & strTicker & " From " & strDate & " at TP: $" & xTP & "?" & vbCrLf & strMess, "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
				If dsMa = DialogResult.No Then
				ElseIf dsMa = DialogResult.Yes Then
					wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(jk, 9).Value = Math.Round(xTP, 2)
					wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(jk, 10).Value = dSellDate
					wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(jk, 11).Value = "=(J" & (jk + 1) & "-G" & (jk + 1) & ")*F" & (jk + 1)
					wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(jk, 8).Value = "'--"
					If wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(jk, 10).Text <> "" Then
						wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(jk, 12).Value = "=""in ""&IF(K" & (jk + 1) & "="""","""",K" & (jk + 1) & "-A" & (jk + 1) & ")&"" Day(s)"""
					Else
						wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(jk, 12).Value = ""
					End If
					wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(jk, 1).Select()
				End If
			Else
				Dim dsMa As DialogResult = MetroSetMessageBox.Show(Me, "Close out position(s) on " & strTicker & " From " & strDate & " at SL: $" & xSL & "?" & vbCrLf & strMess, "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
				If dsMa = DialogResult.No Then
				ElseIf dsMa = DialogResult.Yes Then
					wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(jk, 9).Value = Math.Round(xSL, 2)
					wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(jk, 10).Value = dSellDate
					wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(jk, 11).Value = "=(J" & (jk + 1) & "-G" & (jk + 1) & ")*F" & (jk + 1)
					wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(jk, 8).Value = "'--"
					If wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(jk, 10).Text <> "" Then
						wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(jk, 12).Value = "=""in ""&IF(K" & (jk + 1) & "="""","""",K" & (jk + 1) & "-A" & (jk + 1) & ")&"" Day(s)"""
					Else
						wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(jk, 12).Value = ""
					End If
					wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(jk, 1).Select()
				End If
			End If
		End If


		wbPortfolio.ReleaseLock()
		' Runs only after the lock is released, whichever answer was given.
		Call SetWatchlistMatches()

	End Sub
#End Region


	''' <summary>
	''' Checking the button starts a data refresh and the repeating alarm; unchecking it stops any
	''' playing sound and the alarm timer.
	''' </summary>
	Private Sub btnAlarm_Click(sender As Object, e As EventArgs) Handles btnAlarm.Click
		If btnAlarm.Checked = True Then
			wbPortfolio.GetLock()
			' UsedRange.RowCount - 1 is the last zero-based used row; the scan stops early at the
			' first row whose column A is empty.
			Dim intF As Integer = wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).UsedRange.RowCount - 1
			For i As Integer = 2 To intF
				If wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 0).Text = "" Then
					Exit For
				End If
			Next
			wbPortfolio.ReleaseLock()
			' tmrGetAllI is reset to 2, the same row the scan starts from, before tmrGetAllCurr
			' starts.
			tmrGetAllI = 2
			' The workbook control is disabled before tmrGetAllCurr starts.
			wbPortfolio.Enabled = False
			tmrGetAllCurr.Start()
			tmrAlarm.Start()
		Else
			' Stopping audio first silences any alarm sound that is still playing when the button
			' is turned off.
			My.Computer.Audio.Stop()
			tmrAlarm.Stop()
		End If
	End Sub

	Private Sub tmrAlarm_Tick(sender As Object, e As EventArgs) Handles tmrAlarm.Tick
		' Stopping at the start keeps a new tick from arriving while this one runs.
		tmrAlarm.Stop()
		' On this early exit tmrAlarm stays stopped, so no further ticks occur until something
		' starts the timer again.
		If CheckForInternetConnection() = False Then
			lblStat.Text = "Could not connect to online data..."
			Exit Sub
		End If
		wbPortfolio.GetLock()
		Dim intF As Integer = wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).UsedRange.RowCount - 1
		For i As Integer = 2 To intF
			If wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells(i, 0).Text = "" Then
				Exit For
			End If
		Next
		wbPortfolio.ReleaseLock()
		tmrGetAllI = 2
		wbPortfolio.Enabled = False
		tmrGetAllCurr.Start()
	End Sub

	Private Sub RibbonButton1_Click(sender As Object, e As EventArgs)
		' DownloadString blocks the UI thread until the response arrives and throws a WebException
		' if the request fails.
		Dim wClient As New WebClient()
		Dim reply As String = wClient.DownloadString("SomeWebPage")


	End Sub

End Class
