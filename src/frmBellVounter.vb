' Shows whether a market session is pre, open, post or closed, and counts down to the next bells.
' On load and on every timer tick, DoTime converts the machine clock to Eastern time and reads
' session times and holiday dates from the bound workbook while holding its lock. It then sets a
' status label and three countdown labels, using Form1.NextBell for the target times.
' GetNextWeekday stands alone and is not called by the other methods here.
Imports TimeZones
Imports SpreadsheetGear
Public Class frmBellVounter

    ''' <summary>
    ''' Returns start moved forward to the given weekday, keeping its time of day. If start is
    ''' already on that day, it returns start unchanged. Example: from Friday (5) to Monday (1), (1
    ''' - 5 + 7) Mod 7 = 3 days.
    ''' </summary>
    Public Shared Function GetNextWeekday(start As DateTime, day As DayOfWeek) As DateTime
        ' The (... + 7) Mod 7 ensures we end up with a value in the range [0, 6]
        Dim daysToAdd As Integer = ((day - start.DayOfWeek) + 7) Mod 7
        Return start.AddDays(daysToAdd)
    End Function

#Region "Bell Timer"
    ''' <summary>
    ''' DoTime runs once before the timer starts, so the labels are filled without waiting for the
    ''' first tick.
    ''' </summary>
    Private Sub frmBellVounter_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DoTime()
        tmrBellC.Start()
    End Sub

    Public Sub DoTime()


        Dim EMCA As String = "CLOSED"
        Dim estZone As Object = TimeZoneService.FindSystemTimeZoneById("Eastern Standard Time")
        ' Rebuilding from Date.Now drops the milliseconds and marks the kind as Local, so the
        ' conversion treats the value as machine time.
        Dim DateTimeLocal As Object = New DateTime(Date.Now.Year, Date.Now.Month, Date.Now.Day, Date.Now.Hour, Date.Now.Minute, Date.Now.Second, DateTimeKind.Local)
        Dim DateTimeConverted As Object = estZone.ConvertTime(DateTimeLocal)
        ' The converted time is printed as month/day/year, then h:mm:ss, then AM or PM, separated by
        ' single spaces, whatever the machine's culture.
        Dim DateClean As String() = CDate(DateTimeConverted).ToString("M/d/yyyy h:mm:ss tt", Globalization.CultureInfo.InvariantCulture).Split(New Char() {" "c})
        Dim dateitems As String() = DateClean(0).Split(New Char() {"/"c})
        Dim timeA As String() = DateClean(1).Split(New Char() {":"c})
        Dim timeP As String = DateClean(2)
        ' Turns the 12-hour text into a 24-hour value. For example, "1:05:09 PM" gives 13 and
        ' "12:30:00 AM" gives 0.
        Dim CDT As Integer = CInt(timeA(0))
        If timeP = "PM" And CDT < 12 Then
            CDT = CDT + 12
        ElseIf timeP = "AM" And CDT = 12 Then
            CDT = 0
        End If
        Dim [cdate] As New DateTime(CInt(dateitems(2)), CInt(dateitems(0)), CInt(dateitems(1)), CDT, CInt(timeA(1)), CInt(timeA(2)))


        '[ CheckHoliday Function Begin]

        Dim xList As New List(Of DateTime)
        ' The lock covers every read of both worksheets, up to ReleaseLock after the holiday loop.
        wbBell.GetLock()
        Dim wsUS As SpreadsheetGear.IRange = wbBell.ActiveWorkbook.Worksheets(1).Cells 'US
        Dim wsUI As SpreadsheetGear.IRange = wbBell.ActiveWorkbook.Worksheets(0).Cells 'Interface
        ' Rows 1 to 3 of the Interface sheet hold pre, market and post windows, with the start in
        ' column 1 and the end in column 2, as "H:MM" text. Only the hour and minute are used, and
        ' CInt throws if a cell lacks either part.
        Dim PreTimeArray = wsUI(1, 1).Text.Split(New Char() {":"c})
        Dim PreEndTimeArray = wsUI(1, 2).Text.Split(New Char() {":"c})
        Dim MarketStartTimeArray = wsUI(2, 1).Text.Split(New Char() {":"c})
        Dim MarketEndTimeArray = wsUI(2, 2).Text.Split(New Char() {":"c})
        Dim PostStartTimeArray = wsUI(3, 1).Text.Split(New Char() {":"c})
        Dim PostEndTimeArray = wsUI(3, 2).Text.Split(New Char() {":"c})

        Dim preStart As Integer = CInt(PreTimeArray(0))
        Dim preStartEnd As Integer = CInt(PreEndTimeArray(0))
        Dim marketStart As Integer = CInt(MarketStartTimeArray(0))
        Dim marketEnd As Integer = CInt(MarketEndTimeArray(0))
        Dim closeStart As Integer = CInt(PostStartTimeArray(0))
        Dim closeEnd As Integer = CInt(PostEndTimeArray(0))

        Dim preStartMin As Integer = CInt(PreTimeArray(1))
        Dim preStartEndMin As Integer = CInt(PreEndTimeArray(1))
        Dim marketStartMin As Integer = CInt(MarketStartTimeArray(1))
        Dim marketEndMin As Integer = CInt(MarketEndTimeArray(1))
        Dim closeStartMin As Integer = CInt(PostStartTimeArray(1))
        Dim closeEndMin As Integer = CInt(PostEndTimeArray(1))


        ' Holiday dates are read from column 0 of the US sheet as M/D/YYYY text, starting at row
        ' 1. The loop stops at the first blank cell or at UsedRange.RowCount - 1.
        For i As Integer = 1 To wbBell.ActiveWorkbook.Worksheets(1).UsedRange.RowCount - 1
            If wsUS(i, 0).Text = "" Then Exit For
            Dim dateString As String() = wsUS(i, 0).Text.Split(New Char() {"/"c})
            Dim HolDate As New Date(CInt(dateString(2)), CInt(dateString(0)), CInt(dateString(1)))
            xList.Add(HolDate)
        Next
        wbBell.ReleaseLock()


        ' Weekend is decided from the day of week in New York.
        Dim dateString2 As String = [cdate].DayOfWeek.ToString()
        ' These three targets serve both branches below. The end times and the holiday list only
        ' affect the status.
        Dim PreStartTime As DateTime = Form1.NextBell(preStart, preStartMin, [cdate], xList)
        Dim MarketOpenTime As DateTime = Form1.NextBell(marketStart, marketStartMin, [cdate], xList)
        Dim PostStartTime As DateTime = Form1.NextBell(closeStart, closeStartMin, [cdate], xList)
        If dateString2 = "Saturday" Or dateString2 = "Sunday" Then
            EMCA = "CLOSED"

            ' On weekends the status is fixed at CLOSED, but the countdowns are still shown.
            Dim subTResA As TimeSpan = PreStartTime.Subtract([cdate])
            Dim subTRes As TimeSpan = MarketOpenTime.Subtract([cdate])
            Dim subTResB As TimeSpan = PostStartTime.Subtract([cdate])

            lblMarketStatus.Text = EMCA

            lblCurrESTTime.Text = [cdate].ToString
            lblCurrLocalTime.Text = Date.Now.ToString
            ' Each part is a TimeSpan component, not a total. For example, 1 day, 2 h, 3 m and 4 s
            ' shows as "1 Days - 2 Hours : 3 Minutes : 4 Seconds".
            lblMarketCountdown.Text = subTRes.Days & " Days - " & subTRes.Hours & " Hours : " & subTRes.Minutes & " Minutes : " & subTRes.Seconds & " Seconds"
            lblPreCountDown.Text = subTResA.Days & " Days - " & subTResA.Hours & " Hours : " & subTResA.Minutes & " Minutes : " & subTResA.Seconds & " Seconds"
            lblPostCountDown.Text = subTResB.Days & " Days - " & subTResB.Hours & " Hours : " & subTResB.Minutes & " Minutes : " & subTResB.Seconds & " Seconds"


        Else

            'Determine Status

            Dim HourX As Integer = [cdate].Hour
            Dim MinX As Integer = [cdate].Minute
            ' Minutes since midnight in Eastern time. For example, 9:30 gives 570, which is
            ' compared with a bound such as marketStart * 60 + marketStartMin.
            Dim DayMinX As Integer = HourX * 60 + MinX

            ' Both bounds are inclusive and compared in whole minutes. The checks run in order, so
            ' a minute that falls in several windows shows the last match: POST over OPEN over
            ' PRE.
            ' A holiday stays CLOSED all day.
            If Not xList.Contains([cdate].Date) Then
                If DayMinX >= preStart * 60 + preStartMin And DayMinX <= preStartEnd * 60 + preStartEndMin Then
                    EMCA = "PRE"
                End If
                If DayMinX >= marketStart * 60 + marketStartMin And DayMinX <= marketEnd * 60 + marketEndMin Then
                    EMCA = "OPEN"
                End If
                If DayMinX >= closeStart * 60 + closeStartMin And DayMinX <= closeEnd * 60 + closeEndMin Then
                    EMCA = "POST"
                End If
            End If

            ' Countdowns are computed the same way on holidays and weekdays; only the status
            ' differs.
            Dim subTResA As TimeSpan = PreStartTime.Subtract([cdate])
            Dim subTRes As TimeSpan = MarketOpenTime.Subtract([cdate])
            Dim subTResB As TimeSpan = PostStartTime.Subtract([cdate])

            lblMarketStatus.Text = EMCA

            ' The Eastern label uses the machine culture's date format, while the local label
            ' shows the unconverted machine clock.
            lblCurrESTTime.Text = [cdate].ToString
            lblCurrLocalTime.Text = Date.Now.ToString
            lblMarketCountdown.Text = subTRes.Days & " Days - " & subTRes.Hours & " Hours : " & subTRes.Minutes & " Minutes : " & subTRes.Seconds & " Seconds"
            lblPreCountDown.Text = subTResA.Days & " Days - " & subTResA.Hours & " Hours : " & subTResA.Minutes & " Minutes : " & subTResA.Seconds & " Seconds"
            lblPostCountDown.Text = subTResB.Days & " Days - " & subTResB.Hours & " Hours : " & subTResB.Minutes & " Minutes : " & subTResB.Seconds & " Seconds"


        End If

    End Sub

    ''' <summary>
    ''' Every tick repeats the whole read, so edits to the workbook's times or holidays show up on
    ''' the next tick.
    ''' </summary>
    Private Sub tmrBellC_Tick(sender As Object, e As EventArgs) Handles tmrBellC.Tick
        DoTime()
    End Sub

#End Region

End Class
