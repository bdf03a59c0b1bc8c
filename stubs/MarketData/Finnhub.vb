' Stand-in for the online services MarketInvestorPro calls: the Finnhub API (news, recommendations,
' sentiment, price target and the pattern, indicator and support/resistance scans), all computed
' from the price series.
Imports System.Collections.Specialized

Friend Module Finnhub
    ' api is the path after /api/v1/; Nothing means 404.
    Public Function Answer(api As String, qs As NameValueCollection, host As String) As String
        If api = "news" Then
            If qs("category") <> "general" Then Return Nothing
            Dim movers = From st In Stocks Let s = Series(st) Order By Math.Abs(s.Last.C / s(s.Count - 2).C - 1) Descending
                         Select NewsItem(st, s, s.Count - 1, "general", host)
            Return "[" & String.Join(",", movers.Take(10)) & "]"
        End If
        Dim stock = Find(qs("symbol"))
        If stock Is Nothing Then Return Nothing
        Dim ser = Series(stock), n = ser.Count - 1
        Select Case api
            Case "company-news"
                Dim a = ParseDay(qs("from"), ser(n).D.AddDays(-7)), b = ParseDay(qs("to"), ser(n).D)
                Dim items = From i In Enumerable.Range(1, n).Reverse() Where ser(i).D >= a AndAlso ser(i).D <= b
                            Select NewsItem(stock, ser, i, "company", host)
                Return "[" & String.Join(",", items) & "]"
            Case "stock/recommendation"
                ' Four months, newest first; the analysts lean to buy after a rise over the three months before.
                Dim months As New List(Of String), m0 = New Date(ser(n).D.Year, ser(n).D.Month, 1)
                For j = 0 To 3
                    Dim m = m0.AddMonths(-j), i = ser.FindLastIndex(Function(x) x.D < m.AddMonths(1))
                    Dim b = Math.Max(0.05, Math.Min(0.95, 0.5 + 2 * (ser(i).C / ser(i - 63).C - 1))), total = 12 + stock.Index Mod 20
                    Dim sb = Int(total * b * 0.4), bu = Int(total * b * 0.5), se = Int(total * (1 - b) * 0.4), ss = Int(total * (1 - b) * 0.1)
                    months.Add(Obj("buy", bu, "hold", total - sb - bu - se - ss, "period", Q(m.ToString("yyyy-MM-dd", Inv)), "sell", se,
                                   "strongBuy", sb, "strongSell", ss, "symbol", Q(stock.Symbol)))
                Next
                Return "[" & String.Join(",", months) & "]"
            Case "news-sentiment"
                ' Buzz counts the daily news items; the sector is the listing's sector.
                Dim peers = Stocks.Where(Function(x) x.Sector = stock.Sector).Select(Function(x) Series(x)).ToList
                Dim week = ser.Where(Function(x) x.D > ser(n).D.AddDays(-7)).Count, avg = ser.Where(Function(x) x.D > ser(n).D.AddDays(-28)).Count / 4
                Return Obj("buzz", Obj("articlesInLastWeek", week, "buzz", week / avg, "weeklyAverage", avg),
                           "companyNewsScore", Score(ser), "sectorAverageBullishPercent", peers.Average(Function(x) Bullish(x)),
                           "sectorAverageNewsScore", peers.Average(Function(x) Score(x)),
                           "sentiment", Obj("bearishPercent", 1 - Bullish(ser), "bullishPercent", Bullish(ser)), "symbol", Q(stock.Symbol))
            Case "stock/price-target"
                Dim yr = ser.Skip(n - 251).Select(Function(x) x.C).OrderBy(Function(x) x).ToList
                Return Obj("lastUpdated", Q(ser(n).D.ToString("yyyy-MM-dd 00:00:00", Inv)), "symbol", Q(stock.Symbol), "targetHigh", yr.Last,
                           "targetLow", yr(0), "targetMean", R2(yr.Average), "targetMedian", R2((yr(125) + yr(126)) / 2))
            Case "scan/pattern"
                Return "{""points"":[" & String.Join(",", Patterns(ser)) & "]}"
            Case "scan/technical-indicator"
                Return Indicators(ser)
            Case "scan/support-resistance"
                ' Swing prices within 2% of each other make one level; the six most touched levels, ascending.
                Dim pts = Swings(ser, True).Select(Function(i) ser(i).H).Concat(Swings(ser, False).Select(Function(i) ser(i).L)).OrderBy(Function(x) x)
                Dim groups As New List(Of List(Of Double))
                For Each p In pts
                    If groups.Count = 0 OrElse p > groups.Last()(0) * 1.02 Then groups.Add(New List(Of Double))
                    groups.Last().Add(p)
                Next
                Dim levels = groups.OrderByDescending(Function(g) g.Count).Take(6).Select(Function(g) R2(g.Average)).OrderBy(Function(x) x)
                Return "{""levels"":[" & String.Join(",", levels.Select(Function(x) F(x))) & "]}"
        End Select
        Return Nothing
    End Function

    ' A news item about day i's move; its link is the stand-in's own quote page.
    Private Function NewsItem(st As Stock, s As List(Of Candle), i As Integer, category As String, host As String) As String
        Dim k = s(i), pc = (k.C / s(i - 1).C - 1) * 100, t = CloseTime(k.D)
        Dim move = If(pc > 0, "up " & F(pc) & "%", If(pc < 0, "down " & F(-pc) & "%", "unchanged"))
        Return Obj("category", Q(category), "datetime", t, "headline", Q(st.Symbol & " closes " & move & " at " & F(k.C)),
                   "id", (t \ 86400) * 100 + st.Index, "image", Q(""), "related", Q(st.Symbol), "source", Q("MarketData"),
                   "summary", Q(st.Name & " opened at " & F(k.O) & ", traded between " & F(k.L) & " and " & F(k.H) & " and closed at " &
                                F(k.C) & " on " & k.V & " shares on " & k.D.ToString("yyyy-MM-dd", Inv) & "."),
                   "url", Q(host & "/finance.yahoo.com/quote/" & st.Symbol))
    End Function

    ' Share of up days among the last ten, and a score from the last week's move (0 to 1).
    Private Function Bullish(s As List(Of Candle)) As Double
        Return Enumerable.Range(s.Count - 10, 10).Count(Function(i) s(i).C > s(i - 1).C) / 10
    End Function

    Private Function Score(s As List(Of Candle)) As Double
        Return Math.Max(0, Math.Min(1, 0.5 + 5 * (s.Last.C / s(s.Count - 6).C - 1)))
    End Function

    ' Swing highs or lows of the last year: the highest high or lowest low within five days either side.
    Private Function Swings(s As List(Of Candle), highs As Boolean) As List(Of Integer)
        Dim r As New List(Of Integer)
        For i = s.Count - 255 To s.Count - 6
            Dim w = s.GetRange(i - 5, 11)
            If If(highs, s(i).H = w.Max(Function(x) x.H), s(i).L = w.Min(Function(x) x.L)) Then r.Add(i)
        Next
        Return r
    End Function

    ' Double bottoms and tops: two neighbouring swing lows (highs) within 3% of each other, at least ten
    ' days apart, with a neckline at least 5% away between them. The five newest, newest first.
    Private Function Patterns(s As List(Of Candle)) As IEnumerable(Of String)
        Dim found As New List(Of Tuple(Of Integer, String))
        For Each top In {False, True}
            Dim sw = Swings(s, top)
            For j = 1 To sw.Count - 1
                Dim a = sw(j - 1), b = sw(j), mid = s.GetRange(a, b - a + 1)
                Dim pa = If(top, s(a).H, s(a).L), pb = If(top, s(b).H, s(b).L)
                Dim neck = If(top, mid.Min(Function(x) x.L), mid.Max(Function(x) x.H))
                Dim edge = If(top, Math.Max(pa, pb), Math.Min(pa, pb)), depth = Math.Abs(edge - neck), dir = If(top, -1, 1)
                If b - a >= 10 AndAlso Math.Abs(pa - pb) <= 0.03 * Math.Min(pa, pb) AndAlso depth >= 0.05 * neck Then
                    found.Add(Tuple.Create(b, Obj("sortTime", CloseTime(s(b).D), "patternname", Q(If(top, "Double Top", "Double Bottom")),
                        "patterntype", Q(If(top, "bearish", "bullish")), "profit1", R2(neck + dir * depth), "profit2", R2(neck + dir * 2 * depth),
                        "start_price", neck, "stoploss", edge)))
                End If
            Next
        Next
        Return found.OrderByDescending(Function(x) x.Item1).Take(5).Select(Function(x) x.Item2)
    End Function

    ' Nine signals (buy 1, neutral 0, sell -1): close against SMA 20/50/200, SMA 50 against 200, MACD
    ' against its signal and zero, 10-day momentum, RSI 14 and stochastic %K 14; then ADX 14.
    Private Function Indicators(s As List(Of Candle)) As String
        Dim c = s.Select(Function(x) x.C).ToArray, n = c.Length - 1
        Dim e12 = Ema(c, 12), e26 = Ema(c, 26)
        Dim macd = Enumerable.Range(0, c.Length).Select(Function(i) e12(i) - e26(i)).ToArray, sig = Ema(macd, 9)
        Dim sma = Function(p As Integer) c.Skip(c.Length - p).Average
        Dim w = s.Skip(n - 13), k = (c(n) - w.Min(Function(x) x.L)) / (w.Max(Function(x) x.H) - w.Min(Function(x) x.L)) * 100
        Dim up = 0.0, dn = 0.0
        For i = n - 199 To n
            up = (up * 13 + Math.Max(c(i) - c(i - 1), 0)) / 14 : dn = (dn * 13 + Math.Max(c(i - 1) - c(i), 0)) / 14
        Next
        Dim rsi = If(dn = 0, 100, 100 - 100 / (1 + up / dn))
        Dim signals = {Math.Sign(c(n) - sma(20)), Math.Sign(c(n) - sma(50)), Math.Sign(c(n) - sma(200)), Math.Sign(sma(50) - sma(200)),
                       Math.Sign(macd(n) - sig(n)), Math.Sign(macd(n)), Math.Sign(c(n) - c(n - 10)),
                       If(rsi < 30, 1, If(rsi > 70, -1, 0)), If(k < 20, 1, If(k > 80, -1, 0))}
        Dim buy = signals.Count(Function(x) x = 1), sell = signals.Count(Function(x) x = -1), neutral = signals.Length - buy - sell
        Dim signal = If(buy > sell AndAlso buy > neutral, "buy", If(sell > buy AndAlso sell > neutral, "sell", "neutral"))
        Dim pdm = 0.0, mdm = 0.0, adx = 0.0 ' DX = |DI+ - DI-| / (DI+ + DI-), where the true range cancels out
        For i = n - 299 To n
            Dim hi = s(i).H - s(i - 1).H, lo = s(i - 1).L - s(i).L
            pdm = pdm - pdm / 14 + If(hi > lo AndAlso hi > 0, hi, 0)
            mdm = mdm - mdm / 14 + If(lo > hi AndAlso lo > 0, lo, 0)
            adx = (adx * 13 + If(pdm + mdm > 0, 100 * Math.Abs(pdm - mdm) / (pdm + mdm), 0)) / 14
        Next
        Return Obj("technicalAnalysis", Obj("count", Obj("buy", buy, "neutral", neutral, "sell", sell), "signal", Q(signal)),
                   "trend", Obj("adx", R2(adx), "trending", If(adx > 25, "true", "false")))
    End Function

    Private Function Ema(v() As Double, p As Integer) As Double()
        Dim r(v.Length - 1) As Double
        r(0) = v(0)
        For i = 1 To v.Length - 1
            r(i) = r(i - 1) + (v(i) - r(i - 1)) * 2 / (p + 1)
        Next
        Return r
    End Function
End Module
