' Stand-in for the online services MarketInvestorPro calls: the server's own data (the listing in
' listing.csv and a deterministic daily price series per symbol) and the helpers every answer uses.
Imports System.Globalization

Friend Class Stock
    Public Symbol, Exchange, Name, Sector, Industry As String
    Public IpoYear, Index As Integer
    Public Shares As Double
End Class

Friend Class Candle
    Public D As Date
    Public O, H, L, C As Double
    Public V As Integer
End Class

Friend Module Market
    Public ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    Public ReadOnly NY As TimeZoneInfo = NewYork()
    Public ReadOnly Stocks As List(Of Stock) = LoadListing()
    Private ReadOnly Cache As New Dictionary(Of String, List(Of Candle))
    Private CacheDay As Date

    Private Function NewYork() As TimeZoneInfo
        Try
            Return TimeZoneInfo.FindSystemTimeZoneById("America/New_York")
        Catch ex As TimeZoneNotFoundException
            Return TimeZoneInfo.FindSystemTimeZoneById("Eastern Standard Time")
        End Try
    End Function

    ' listing.csv: Symbol,Exchange,Name,Sector,Industry,IPOyear,SharesMillions (no commas in names).
    Private Function LoadListing() As List(Of Stock)
        Dim lst As New List(Of Stock)
        Using r As New IO.StreamReader(Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("listing.csv"))
            r.ReadLine()
            Do While r.Peek >= 0
                Dim f = r.ReadLine().Split(","c)
                lst.Add(New Stock With {.Symbol = f(0), .Exchange = f(1), .Name = f(2), .Sector = f(3), .Industry = f(4),
                        .IpoYear = CInt(f(5)), .Shares = CDbl(f(6)) * 1000000.0, .Index = lst.Count})
            Loop
        End Using
        Return lst
    End Function

    Public Function Find(sym As String) As Stock
        If sym Is Nothing Then Return Nothing
        Return Stocks.Find(Function(s) s.Symbol = sym.ToUpperInvariant)
    End Function

    ' The series of a listed symbol: every weekday from 2005-01-03 to the last weekday up to today.
    Public Function Series(st As Stock) As List(Of Candle)
        SyncLock Cache
            If CacheDay <> Date.Today Then Cache.Clear() : CacheDay = Date.Today
            If Not Cache.ContainsKey(st.Symbol) Then Cache(st.Symbol) = Walk(st.Symbol)
            Return Cache(st.Symbol)
        End SyncLock
    End Function

    ' Own xorshift64 generator: only shifts and xors, so every runtime gives the same numbers.
    Private Function NextU(ByRef s As ULong) As Double
        s = s Xor (s << 13) : s = s Xor (s >> 7) : s = s Xor (s << 17)
        Return CDbl(s >> 11) / 9007199254740992.0
    End Function

    Private Function Gauss(ByRef s As ULong) As Double
        Return (NextU(s) + NextU(s) + NextU(s) + NextU(s) - 2) * 1.7320508075688772
    End Function

    ' A seeded random walk that drifts slowly up and is pulled back towards a rising anchor.
    Private Function Walk(sym As String) As List(Of Candle)
        Dim s As ULong = &H9E3779B97F4A7C15UL
        For Each ch In sym
            s = s Xor CULng(AscW(ch)) : NextU(s)
        Next
        For i = 1 To 8 : NextU(s) : Next
        Dim anchor = 10 + Math.Floor(NextU(s) * 290), vol = 0.01 + NextU(s) * 0.015, baseVol = 1000000.0 + Math.Floor(NextU(s) * 40000000.0)
        Dim close = anchor, lst As New List(Of Candle)
        Dim d As New Date(2005, 1, 3)
        Do While d <= Date.Today
            If d.DayOfWeek <> DayOfWeek.Saturday AndAlso d.DayOfWeek <> DayOfWeek.Sunday Then
                Dim pull = Math.Max(-vol, Math.Min(vol, 0.01 * (anchor / close - 1)))
                Dim o = R2(close * (1 + vol * 0.3 * Gauss(s)))
                Dim c = R2(o * (1 + 0.0002 + pull + vol * Gauss(s)))
                Dim h = Math.Max(R2(Math.Max(o, c) * (1 + vol * 0.5 * NextU(s))), Math.Max(o, c))
                Dim l = Math.Min(R2(Math.Min(o, c) * (1 - vol * 0.5 * NextU(s))), Math.Min(o, c))
                Dim v = CInt(Math.Floor(baseVol * (0.5 + NextU(s) + 10 * Math.Abs(c / o - 1))))
                lst.Add(New Candle With {.D = d, .O = o, .H = h, .L = l, .C = c, .V = v})
                close = c : anchor *= 1.0002
            End If
            d = d.AddDays(1)
        Loop
        Return lst
    End Function

    ' Two decimals, at least 0.01 (own rounding, the same on every runtime).
    Public Function R2(x As Double) As Double
        Return Math.Max(0.01, Math.Floor(x * 100 + 0.5) / 100)
    End Function

    Public Function F(x As Double) As String
        Return x.ToString("0.00", Inv)
    End Function

    Public Function ParseDay(s As String, dflt As Date) As Date
        If String.IsNullOrEmpty(s) Then Return dflt
        Return Date.ParseExact(s, "yyyy-MM-dd", Inv)
    End Function

    ' Unix seconds of a day's close, 16:00 in New York.
    Public Function CloseTime(d As Date) As Long
        Return CLng((TimeZoneInfo.ConvertTimeToUtc(d.Date.AddHours(16), NY) - New Date(1970, 1, 1)).TotalSeconds)
    End Function

    ' JSON: a string literal, and an object from name/value pairs (Doubles are formatted, other
    ' values are written as given, so strings must come through Q).
    Public Function Q(s As String) As String
        Return """" & s.Replace("\", "\\").Replace("""", "\""") & """"
    End Function

    Public Function Obj(ParamArray kv() As Object) As String
        Dim parts As New List(Of String)
        For i = 0 To kv.Length - 1 Step 2
            Dim v = If(TypeOf kv(i + 1) Is Double, CDbl(kv(i + 1)).ToString("0.####", Inv), Convert.ToString(kv(i + 1), Inv))
            parts.Add(Q(CStr(kv(i))) & ":" & v)
        Next
        Return "{" & String.Join(",", parts) & "}"
    End Function
End Module
