Imports System.Drawing
Imports System.IO
Imports System.Reflection

''' <summary>
''' The rules the live jobs rest on: the bell countdown's states, the market-state mapping, the
''' quote page's branches per market state, the trainer output's parsing and confidence bands,
''' and the checks that guard these jobs.
''' </summary>
Public Class LiveRuleTests

    <Fact>
    Public Sub BellCountdown_StateAndTargetFollowSessionTimesHolidaysAndWeekend()
        Run(Sub()
                Dim main = StartApp()
                Dim bell As New frmBellVounter()
                bell.Show()
                ' A case must not run across midnight in New York.
                WaitFor(Function() EasternNow().TimeOfDay.TotalSeconds < 86370)
                Dim m = CInt(Math.Floor(EasternNow().TimeOfDay.TotalMinutes))
                Dim at = Function(minutes As Integer) (minutes + 1440) Mod 1440
                Dim atNow = (Math.Max(0, m - 2), Math.Min(1439, m + 2))
                Dim later = Function(minutes As Integer) (at(m + minutes), at(m + minutes + 60))
                Dim today = EasternNow().Date
                ' Sessions (pre, market, post), the holiday, then the title, the session start
                ' counted down to and the bell window's state: market open 59 minutes before the
                ' post-market, pre-market 44 minutes before the open, closed 39 minutes before the
                ' pre-market, post-market with tomorrow a holiday, and closed all of a holiday.
                Dim cases = {(later(500), atNow, later(59), Date.MinValue, "Post-Market ETA:", at(m + 59), "OPEN"),
                             (atNow, later(44), later(300), Date.MinValue, "Market ETA:", at(m + 44), "PRE"),
                             (later(39), later(300), later(500), Date.MinValue, "Pre-Market ETA:", at(m + 39), "CLOSED"),
                             (later(-100), later(300), atNow, today.AddDays(1), "Pre-Market ETA:", at(m - 100), "POST"),
                             (later(-100), later(300), atNow, today, "Pre-Market ETA:", at(m - 100), "CLOSED"),
                             (later(-100), atNow, later(300), today, "Pre-Market ETA:", at(m - 100), "CLOSED")}
                Dim countDown = Sub(day As DayOfWeek)
                                    main.lblCountDownTitle.Text = ""
                                    main.lblCountDown.Text = ""
                                    bell.lblMarketStatus.Text = ""
                                    OnLocalDay(day, Sub()
                                                        main.DoTime()
                                                        bell.DoTime()
                                                    End Sub)
                                End Sub
                For Each c In cases
                    For Each view In {main.wbBell, bell.wbBell}
                        SetSessions(view, c.Item1, c.Item2, c.Item3, c.Item4.ToString("M/d/yyyy"))
                    Next
                    countDown(DayOfWeek.Wednesday)
                    Dim span = Until(Date.Parse(main.lblCurrESTTime.Text), c.Item6, c.Item4)
                    Assert.Equal(c.Item5, main.lblCountDownTitle.Text)
                    Assert.Equal(span.Days & " D - " & span.Hours & " H : " & span.Minutes & " M : " & span.Seconds & " S", main.lblCountDown.Text)
                    Assert.Equal(c.Item7, bell.lblMarketStatus.Text)
                Next
                ' The bell window counts to the same times: the post-market of the first case.
                For Each view In {main.wbBell, bell.wbBell}
                    SetSessions(view, later(500), atNow, later(59), "1/1/2001")
                Next
                countDown(DayOfWeek.Wednesday)
                Dim post = Until(Date.Parse(bell.lblCurrESTTime.Text), at(m + 59), Date.MinValue)
                Assert.Equal(post.Days & " Days - " & post.Hours & " Hours : " & post.Minutes & " Minutes : " & post.Seconds & " Seconds", bell.lblPostCountDown.Text)

                ' The weekend is the one in New York: on a weekend there the market is closed
                ' whatever the time, and a Saturday on the local clock alone changes nothing.
                For Each view In {main.wbBell, bell.wbBell}
                    SetSessions(view, later(-100), atNow, later(300), "1/1/2001")
                Next
                countDown(DayOfWeek.Saturday)
                Dim weekend = EasternNow().DayOfWeek = DayOfWeek.Saturday OrElse EasternNow().DayOfWeek = DayOfWeek.Sunday
                Dim pre = Until(Date.Parse(main.lblCurrESTTime.Text), If(weekend, at(m - 100), at(m + 300)), Date.MinValue)
                Assert.Equal(If(weekend, "Pre-Market ETA:", "Post-Market ETA:"), main.lblCountDownTitle.Text)
                Assert.Equal(pre.Days & " D - " & pre.Hours & " H : " & pre.Minutes & " M : " & pre.Seconds & " S", main.lblCountDown.Text)
                Assert.Equal(If(weekend, "CLOSED", "OPEN"), bell.lblMarketStatus.Text)
                ' A culture that writes the day first on a 24-hour clock gives the same times.
                Dim culture = Threading.Thread.CurrentThread.CurrentCulture
                Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
                Try
                    countDown(DayOfWeek.Wednesday)
                Finally
                    Threading.Thread.CurrentThread.CurrentCulture = culture
                End Try
                Dim est = Date.Parse(main.lblCurrESTTime.Text, New Globalization.CultureInfo("en-GB"))
                Assert.InRange(est, EasternNow().AddSeconds(-10), EasternNow())
                Assert.InRange(Date.Parse(bell.lblCurrESTTime.Text, New Globalization.CultureInfo("en-GB")), est, est.AddSeconds(1))
                Assert.Equal(If(weekend, "CLOSED", "OPEN"), bell.lblMarketStatus.Text)
                Dim saturday = New Date(2026, 1, 3, 10, 0, 0)
                Assert.Equal(saturday.AddDays(2), Form1.GetNextWeekday(saturday, DayOfWeek.Monday))
                Assert.Equal(saturday.AddDays(2), frmBellVounter.GetNextWeekday(saturday.AddDays(1), DayOfWeek.Monday))
                Assert.Equal(saturday.AddDays(2), Form1.GetNextWeekday(saturday.AddDays(2), DayOfWeek.Monday))
            End Sub)
    End Sub

    ''' <summary>
    ''' The time from est to the next time the session minute comes round on a day that is neither
    ''' a Saturday, a Sunday nor the holiday: today while it is still ahead.
    ''' </summary>
    Private Shared Function Until(est As Date, minute As Integer, holiday As Date) As TimeSpan
        Dim bell = est.Date.AddMinutes(minute)
        Do While bell <= est OrElse bell.DayOfWeek = DayOfWeek.Saturday OrElse bell.DayOfWeek = DayOfWeek.Sunday OrElse bell.Date = holiday
            bell = bell.AddDays(1)
        Loop
        Return bell - est
    End Function

    <Fact>
    Public Sub MarketStatus_MapsYahooStatesToButtonAndQuoteState()
        Run(Sub()
                Dim main = StartApp()
                WaitFor(Function() main.tmrStatus.Enabled)
                Try
                    ' A state that none of the branches knows leaves the button and the state as they were.
                    For Each c In {("REGULAR", "Regular"), ("CLOSED", "Closed"), ("PRE", "Pre"), ("POST", "Post"), ("POSTPOST", "Post"), ("PREPRE", "Post"), ("HALTED", "?")}
                        main.btnMStatusv2.Text = "?"
                        ysMarketState = "?"
                        AnswerWith("query1.finance.yahoo.com/v7/finance/quote", "{""quoteResponse"":{""result"":[{""symbol"":""AAPL"",""marketState"":""" & c.Item1 & """}],""error"":null}}")
                        main.btnMStatusv2.PerformClick()
                        WaitFor(Function() main.tmrStatus.Enabled)
                        Assert.Equal(c.Item2, main.btnMStatusv2.Text)
                        Assert.Equal(c.Item2, ysMarketState)
                    Next
                    ' An answer without the stock fails the check, and the timers run on.
                    AnswerWith("query1.finance.yahoo.com/v7/finance/quote", "{""quoteResponse"":{""result"":[],""error"":null}}")
                    main.btnMStatusv2.PerformClick()
                    WaitFor(Function() main.tmrStatus.Enabled)
                Finally
                    ForgetAnswers()
                End Try
                ' Without the market times file the reload fails, and leaves the times unlocked and the timers running.
                Dim times = Path.Combine(AppPath, "data", "mtime.xlsx")
                File.Move(times, times & ".away")
                Try
                    main.tmrBellC.Stop()
                    main.btnMStatusv2.PerformClick()
                    WaitFor(Function() main.tmrStatus.Enabled)
                Finally
                    File.Move(times & ".away", times)
                End Try
                Assert.True(main.tmrBellC.Enabled)
                Assert.True(Unlocked(main.wbBell))
            End Sub)
    End Sub

    <Fact>
    Public Sub QuotePage_PriceLabelPerMarketStateWithFallbacks()
        Run(Sub()
                Dim main = StartApp()
                SelectStock(main, 2)
                Dim pre = Obj(123.1, "123.10"), prePct = Obj(0.0051, "0.51%"), post = Obj(124, "124.00"), postPct = Obj(-0.0012, "-0.12%")
                ' Page, market state, then the price line shown and its colour.
                Dim cases = {(QuotePage(pre, prePct, post, postPct), "Pre", "Pre-Market Price: $123.10 (0.51%)", Color.Green),
                             (QuotePage(pre, prePct, post, postPct), "Post", "Post-Market Price: $124.00 (-0.12%)", Color.Red),
                             (QuotePage(pre, prePct, post, postPct), "Closed", "Post-Market Price: $124.00 (-0.12%)", Color.Red),
                             (QuotePage(pre, prePct, post, postPct), "Regular", "Current Market Price: $123.45 (0.00%)", Color.Black),
                             (QuotePage("{}", "{}", post, postPct), "Pre", "Pre-Market Price: $124.00 (-0.12%)", Color.Red),
                             (QuotePage("{}", "{}", "{}", postPct), "Pre", "Pre-Market Price: $123.45 (-0.12%)", Color.Red),
                             (QuotePage(pre, prePct, "{}", postPct), "Post", "Post-Market Price: $123.45 (-0.12%)", Color.Red)}
                Try
                    For Each c In cases
                        AnswerWith("finance.yahoo.com/quote/AAPL", c.Item1)
                        ysMarketState = c.Item2
                        main.lblStockPrice.Text = ""
                        modYHData.GetYahooData()
                        Assert.Equal(c.Item3 & vbCrLf & "Bid: 123.40 x 800 | Ask: 123.50 x 1000 | Day Range: 121.00 - 125.00", main.lblStockPrice.Text)
                        Assert.Equal(c.Item4, main.lblStockPrice.ForeColor)
                    Next
                Finally
                    ForgetAnswers()
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub Prediction_DeclinedOpenPriceThenRunsAveragedAndConfidenceBanded()
        Run(Sub()
                Dim main = StartApp()
                SelectStock(main, 2)
                main.btnPredict.PerformClick()
                Dim ml = Form1.frmml
                Dim rowOpen = ml.txtOpen.Text
                ml.txtOpen.Text = "1"
                Reply("No")
                Predicting(ml)
                Assert.Equal("Use current entered Open Price?", Seen.Last())
                Assert.Equal(rowOpen, ml.txtOpen.Text)
                Dim rows = File.ReadAllLines(Path.Combine(AppPath, "mlnet", "netcoreapp3.1", "MLDat.csv"))
                Assert.Equal(rowOpen, rows.Last().Split(","c)(1))

                ' Only the trainer's output counts below: the window's table is replaced by its
                ' header and last rows, so that each Predict saves a short file.
                Dim small = Path.Combine(Path.GetTempPath(), "mipro-mldat.csv")
                File.WriteAllLines(small, rows.Take(1).Concat(rows.Skip(rows.Length - 20)))
                ml.WorkbookView1.ActiveWorkbook = SpreadsheetGear.Factory.GetWorkbook(small, Globalization.CultureInfo.CurrentCulture)
                Settings.simsrun = 2
                Predicting(ml)
                Parse(ml, 1.5, 0.9, "101.234")
                Assert.Equal("Iteration 1 returned: $101.234", ml.lblConfidence.Text)
                ml.tmrRepeat.Stop()
                Parse(ml, 2.5, 0.96, "99.876")
                Assert.Equal({"Confidence Level: Confident", "2", "0.93", "99.88", "101.23"}, {ml.lblConfidence.Text, ml.txtRMS.Text, ml.txtRSquared.Text, ml.txtPredictionLow.Text, ml.txtPredictionHigh.Text})
                Assert.True(ml.btnTradeLow.Enabled AndAlso ml.btnTradeHigh.Enabled)
                Dim log = TrainerConsole(ml).InternalRichTextBox.Text
                Assert.Contains("Predicted Close: 99.876", log)
                Assert.DoesNotContain("Stoch_1_1", log)

                Settings.simsrun = 1
                For Each band In {(0.8, "Not Very Confident"), (0.85, "Somewhat Confident"), (0.97, "Very Confident"), (1.08, "Confident"), (1.15, "Somewhat Confident"), (1.3, "Not Very Confident")}
                    Predicting(ml)
                    Parse(ml, 1, band.Item1, "100")
                    Assert.Equal("Confidence Level: " & band.Item2, ml.lblConfidence.Text)
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub Guards_OfflineMessages()
        Run(Sub()
                Dim main = StartApp()
                SelectStock(main, 2)
                Offline()
                Try
                    Dim online = {main.btnTradingViewIn, main.btnOverSold, main.btnOverbought, main.btnMostVolatile, main.btnMostActive, main.btnTopLosers, main.btnTopGainers, main.btnFundamental}
                    For Each button In online
                        Reply("OK")
                        button.PerformClick()
                    Next
                    Assert.Equal(online.Length, Seen.Where(Function(s) s = "Could not connect to online data...").Count())
                    Assert.Empty(Application.OpenForms.OfType(Of frmTradingView)())
                    Assert.Null(Form1.frmTDView)
                    Assert.False(main.btnFundamental.Checked)
                    Assert.True(main.SplitContainer1.Panel2Collapsed)
                    main.lblStat.Text = ""
                    main.btnMStatusv2.PerformClick()
                    Assert.Equal("Could not connect to online data...", main.lblStat.Text)
                    Assert.True(main.tmrStatus.Enabled)
                Finally
                    Online()
                End Try
                Assert.DoesNotContain(Seen, Function(s) s.StartsWith("UNEXPECTED"))
            End Sub)
    End Sub

    Private Shared Sub SetSessions(view As SpreadsheetGear.Windows.Forms.WorkbookView, pre As (Integer, Integer), market As (Integer, Integer), post As (Integer, Integer), holiday As String)
        Dim hm = Function(minutes As Integer) minutes \ 60 & ":" & (minutes Mod 60).ToString("00")
        Dim times = view.ActiveWorkbook.Worksheets(0).Cells
        For Each s In {(1, pre), (2, market), (3, post)}
            times(s.Item1, 1).Value = hm(s.Item2.Item1)
            times(s.Item1, 2).Value = hm(s.Item2.Item2)
        Next
        ' The holiday list ends at its first empty row.
        view.ActiveWorkbook.Worksheets(1).Cells(1, 0).Value = "'" & holiday
        view.ActiveWorkbook.Worksheets(1).Cells(2, 0).Value = ""
    End Sub

    ''' <summary>
    ''' Runs the action while the local clock shows the given weekday at the present time of day
    ''' (Mono keeps the local zone in TimeZoneInfo's cache; the clock in New York is unchanged).
    ''' </summary>
    Private Shared Sub OnLocalDay(day As DayOfWeek, action As Action)
        Dim shift = TimeZoneInfo.Local.GetUtcOffset(Date.UtcNow) + TimeSpan.FromDays((CInt(day) - CInt(Date.Now.DayOfWeek) + 7) Mod 7)
        Dim zone = TimeZoneInfo.CreateCustomTimeZone("Shifted", TimeSpan.Zero, "Shifted", "Shifted")
        GetType(TimeZoneInfo).GetField("_baseUtcOffset", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(zone, shift)
        Dim cache = GetType(TimeZoneInfo).GetField("s_cachedData", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        cache.GetType().GetField("_localTimeZone", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(cache, zone)
        Try
            action()
        Finally
            TimeZoneInfo.ClearCachedData()
        End Try
    End Sub

    Private Shared Function Obj(raw As Double, fmt As String) As String
        Return "{""raw"":" & raw.ToString(Globalization.CultureInfo.InvariantCulture) & ",""fmt"":""" & fmt & """}"
    End Function

    Private Shared Function QuotePage(pre As String, prePct As String, post As String, postPct As String) As String
        Return "<html><body>" & vbLf & "<td data-reactid=""108"">123.40 x 800</td>" & vbLf & "<td data-reactid=""113"">123.50 x 1000</td>" & vbLf &
            "<td data-reactid=""117"">121.00 - 125.00</td>" & vbLf & "<script>root.App.main = {""price"":{""preMarketPrice"":" & pre &
            ",""preMarketChangePercent"":" & prePct & ",""postMarketPrice"":" & post & ",""postMarketChangePercent"":" & postPct &
            ",""regularMarketPrice"":" & Obj(123.45, "123.45") & ",""regularMarketChangePercent"":" & Obj(0, "0.00%") & ",""symbol"":""AAPL""}};</script>" & vbLf & "</body></html>"
    End Function

    Private Shared Function TrainerConsole(ml As ML_Predict) As ConsoleControl.ConsoleControl
        Return ml.Controls.OfType(Of ConsoleControl.ConsoleControl)().Single()
    End Function

    ''' <summary>Predict as clicked, with the trainer it starts stopped, so the test gives its output.</summary>
    Private Shared Sub Predicting(ml As ML_Predict)
        Click(ml.btnPredictMain)
        ml.tmrRepeat.Stop()
        TrainerConsole(ml).StopProcess()
        TrainerConsole(ml).ProcessInterface.createNewbgw()
    End Sub

    ''' <summary>One trainer run's output, as the trainer prints it, parsed by the window.</summary>
    Private Shared Sub Parse(ml As ML_Predict, rms As Double, r2 As Double, predicted As String)
        ml.lblConfidence.Text = ""
        TrainerConsole(ml).InternalRichTextBox.Text = String.Join(vbLf, {
            "=============== End of training process ===============",
            "*       Average RMS:          " & rms, "*       Average R-squared:    " & r2,
            "=============== Saving the model  ===============", "=============== Done! ===============",
            "Using model to make single prediction", "Open: 100, Stoch_1_1: 50, MACD_1_1: 1", "Predicted Close: " & predicted,
            "=============== End of process, hit any key to finish ==============="})
        ml.tmrPredict.Start()
        WaitFor(Function() ml.lblConfidence.Text <> "")
    End Sub
End Class

''' <summary>
''' Chosen answers to the online services for the tests: a GET of an address given here is
''' answered with its body; every other request goes on to the stand-in as before.
''' </summary>
Friend Module CannedAnswers
    Private ReadOnly answers As New Dictionary(Of String, String)
    Private standIn As String

    ''' <summary>Answers GETs of the address (host and path, e.g. finance.yahoo.com/quote/AAPL).</summary>
    Sub AnswerWith(address As String, body As String)
        If standIn Is Nothing Then
            standIn = Net.WebRequest.Create("https://finance.yahoo.com/").RequestUri.GetLeftPart(UriPartial.Authority)
        End If
        Net.WebRequest.RegisterPrefix("https://" & address, New Canned())
        SyncLock answers
            answers(address) = body
        End SyncLock
    End Sub

    Sub ForgetAnswers()
        SyncLock answers
            answers.Clear()
        End SyncLock
    End Sub

    Private Class Canned
        Implements Net.IWebRequestCreate

        Public Function Create(uri As Uri) As Net.WebRequest Implements Net.IWebRequestCreate.Create
            Dim body As String = Nothing
            SyncLock answers
                answers.TryGetValue(uri.Host & uri.AbsolutePath, body)
            End SyncLock
            If body Is Nothing Then Return Net.WebRequest.CreateDefault(New Uri(standIn & "/" & uri.Host & uri.PathAndQuery))
            Dim file = Path.Combine(Path.GetTempPath(), "mipro-" & (uri.Host & uri.AbsolutePath).Replace("/", "-") & ".txt")
            IO.File.WriteAllText(file, body)
            Return Net.WebRequest.CreateDefault(New Uri(file))
        End Function
    End Class
End Module
