' Stand-in for the online services MarketInvestorPro calls: the HTTP server on 127.0.0.1, which
' answers /<original host><original path and query>, and the ticker lists, Tiingo prices, Yahoo
' quote page and Yahoo market state.
Imports System.Collections.Specialized
Imports System.Net
Imports System.Threading

Public Class Server
    Private Shared Listener As HttpListener

    ' Returns once listening; requests are served on background threads.
    Public Shared Sub Start(port As Integer)
        Dim l As New HttpListener
        l.Prefixes.Add("http://127.0.0.1:" & port & "/")
        l.Start()
        Listener = l
        Dim t As New Thread(Sub()
                                Try
                                    Do
                                        Dim ctx = l.GetContext()
                                        ThreadPool.QueueUserWorkItem(Sub(o) Answer(ctx))
                                    Loop
                                Catch ex As Exception ' the listener was stopped
                                End Try
                            End Sub) With {.IsBackground = True}
        t.Start()
    End Sub

    Public Shared Sub [Stop]()
        Listener.Close()
    End Sub

    Private Shared Sub Answer(ctx As HttpListenerContext)
        Dim status = 200, type = "text/plain", body As String
        Try
            body = Route(ctx.Request, type)
            If body Is Nothing Then status = 404 : type = "text/plain" : body = "Not found: " & ctx.Request.RawUrl
        Catch ex As Exception
            status = 500 : type = "text/plain" : body = ex.Message
        End Try
        Dim bytes = New Text.UTF8Encoding(False).GetBytes(body)
        ctx.Response.StatusCode = status
        ctx.Response.ContentType = type & "; charset=utf-8"
        ctx.Response.ContentLength64 = bytes.Length
        ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
        ctx.Response.Close()
    End Sub

    ' Nothing means 404.
    Private Shared Function Route(rq As HttpListenerRequest, ByRef type As String) As String
        Dim path = rq.RawUrl.Split("?"c)(0)
        Do While path.Contains("//") : path = path.Replace("//", "/") : Loop
        Dim p = path.Trim("/"c).Split("/"c), qs = rq.QueryString
        Select Case p(0)
            Case "www.google.com"
                Return "Connected to " & p(0)
            Case "downloads.example"
                type = "text/csv"
                If p.Length = 4 AndAlso p(1) = "mipro" AndAlso p(2) = "tickers" Then Return Tickers(p(3))
            Case "api.tiingo.com"
                type = "text/csv"
                If p.Length = 5 AndAlso p(1) = "tiingo" AndAlso p(2) = "daily" AndAlso p(4) = "prices" Then Return Tiingo(Find(p(3)), qs)
            Case "finance.yahoo.com"
                type = "text/html"
                If p.Length = 3 AndAlso p(1) = "quote" Then Return QuotePage(Find(p(2)))
            Case "query1.finance.yahoo.com"
                type = "application/json"
                If path = "/query1.finance.yahoo.com/v7/finance/quote" Then Return MarketStates(qs("symbols"))
            Case "finnhub.io"
                type = "application/json"
                If p.Length > 3 AndAlso p(1) = "api" AndAlso p(2) = "v1" Then Return Finnhub.Answer(String.Join("/", p.Skip(3)), qs, rq.Url.GetLeftPart(UriPartial.Authority))
        End Select
        Return Nothing
    End Function

    ' nasdaq.csv, nyse.csv, amex.csv: the listed symbols of that exchange, LastSale the latest close.
    ' Column 5 holds the industry: the program reads it as the stock's industry.
    Private Shared Function Tickers(file As String) As String
        Dim rows = From st In Stocks Where file = st.Exchange.ToLowerInvariant & ".csv"
                   Let c = Series(st).Last.C
                   Select String.Join(",", st.Symbol, st.Name, F(c), (c * st.Shares).ToString("0", Inv), st.IpoYear, st.Industry, st.Sector)
        If Not rows.Any Then Return Nothing
        Return "Symbol,Name,LastSale,MarketCap,IPOyear,Sector,industry" & vbCrLf & String.Join(vbCrLf, rows)
    End Function

    ' One row per weekday from startDate to endDate, ascending; no splits or dividends, so adj = raw.
    Private Shared Function Tiingo(st As Stock, qs As NameValueCollection) As String
        If st Is Nothing Then Return Nothing
        Dim s = Series(st), a = ParseDay(qs("startDate"), s(0).D), b = ParseDay(qs("endDate"), Date.Today)
        Dim sb As New Text.StringBuilder("date,close,high,low,open,volume,adjClose,adjHigh,adjLow,adjOpen,adjVolume,divCash,splitFactor")
        For Each k In s.Where(Function(x) x.D >= a AndAlso x.D <= b)
            Dim px = String.Join(",", F(k.C), F(k.H), F(k.L), F(k.O), k.V)
            sb.Append(vbCrLf & k.D.ToString("yyyy-MM-dd", Inv) & "," & px & "," & px & ",0.0,1.0")
        Next
        Return sb.ToString
    End Function

    ' Bid, ask and day range cells, then the price JSON in the order GetYahooPrices reads it: regular
    ' is the latest close, pre-market its open, post-market the close moved on by a tenth of the day's move.
    Private Shared Function QuotePage(st As Stock) As String
        If st Is Nothing Then Return Nothing
        Dim s = Series(st), k = s.Last, prev = s(s.Count - 2).C
        Dim spread = R2(k.C * 0.0005), post = R2(k.C * (1 + (k.C / k.O - 1) / 10))
        Return "<html><body>" & vbLf &
            "<td data-reactid=""108"">" & F(Math.Max(0.01, k.C - spread)) & " x " & (k.V Mod 9 + 1) * 100 & "</td>" & vbLf &
            "<td data-reactid=""113"">" & F(k.C + spread) & " x " & (k.V \ 9 Mod 9 + 1) * 100 & "</td>" & vbLf &
            "<td data-reactid=""117"">" & F(k.L) & " - " & F(k.H) & "</td>" & vbLf &
            "<script>root.App.main = {""price"":{" & Price("preMarketPrice", k.O) & "," & Pct("preMarketChangePercent", k.O / prev - 1) & "," &
            Price("postMarketPrice", post) & "," & Pct("postMarketChangePercent", post / k.C - 1) & "," &
            Price("regularMarketPrice", k.C) & "," & Pct("regularMarketChangePercent", k.C / prev - 1) & "," &
            """symbol"":" & Q(st.Symbol) & "}};</script>" & vbLf & "</body></html>"
    End Function

    Private Shared Function Price(name As String, v As Double) As String
        Return Q(name) & ":" & Obj("raw", v, "fmt", Q(F(v)))
    End Function

    Private Shared Function Pct(name As String, v As Double) As String
        Return Q(name) & ":" & Obj("raw", v, "fmt", Q(F(v * 100) & "%"))
    End Function

    ' marketState from the time in New York: PRE 4:00-9:30, REGULAR 9:30-16:00, POST 16:00-20:00.
    Private Shared Function MarketStates(symbols As String) As String
        Dim now = TimeZoneInfo.ConvertTimeFromUtc(DateTime.UtcNow, NY), t = now.TimeOfDay.TotalMinutes
        Dim state = If(now.DayOfWeek = DayOfWeek.Saturday OrElse now.DayOfWeek = DayOfWeek.Sunday, "CLOSED",
                    If(t >= 240 AndAlso t < 570, "PRE", If(t >= 570 AndAlso t < 960, "REGULAR", If(t >= 960 AndAlso t < 1200, "POST", "CLOSED"))))
        Dim items = From sym In symbols.Split(","c) Let st = Find(sym) Where st IsNot Nothing Select Obj("symbol", Q(st.Symbol), "marketState", Q(state))
        Return "{""quoteResponse"":{""result"":[" & String.Join(",", items) & "],""error"":null}}"
    End Function
End Class
