' Stand-in for the YahooFinanceApi library (not served here): only the members MarketInvestorPro calls.
' A quote query is one GET of Yahoo's v7 quote API; its JSON answer is read into a Security per
' symbol.
Imports System.Net
Imports Newtonsoft.Json.Linq

Namespace YahooFinanceApi

    Public Enum Field
        Symbol
        MarketState
    End Enum

    Public Class Security
        Public Property MarketState As String
    End Class

    Public Class Yahoo
        ' Applies to history queries, which this stand-in does not have; the program only sets it.
        Public Shared Property IgnoreEmptyRows As Boolean

        Private ReadOnly _symbols As String()
        Private _fields As Field() = {}

        Private Sub New(names As String())
            _symbols = names
        End Sub

        Public Shared Function Symbols(ParamArray names As String()) As Yahoo
            Return New Yahoo(names)
        End Function

        Public Function Fields(ParamArray list As Field()) As Yahoo
            _fields = list
            Return Me
        End Function

        ' Keyed by the symbol each result names.
        Public Async Function QueryAsync() As Task(Of IReadOnlyDictionary(Of String, Security))
            Dim fieldNames = _fields.Select(Function(f) Char.ToLowerInvariant(f.ToString()(0)) & f.ToString().Substring(1))
            Dim url = "https://query1.finance.yahoo.com/v7/finance/quote?symbols=" & String.Join(",", _symbols.Select(AddressOf Uri.EscapeDataString)) &
                      "&fields=" & String.Join(",", fieldNames)
            Dim json As String
            Using client As New WebClient()
                json = Await client.DownloadStringTaskAsync(url)
            End Using
            Dim result As New Dictionary(Of String, Security)
            For Each item In JObject.Parse(json)("quoteResponse")("result")
                result(CStr(item("symbol"))) = New Security With {.MarketState = CStr(item("marketState"))}
            Next
            Return result
        End Function
    End Class

End Namespace
