' Stand-in for the FinnHubNet library (not served here): only the members MarketInvestorPro calls.
' Each call is one GET of BaseURL & Version & the Finnhub path, with the key in the
' X-Finnhub-Token header, and the JSON answer read into the types below (names match the JSON
' keys, case aside, unless marked).
Imports System.Net
Imports Newtonsoft.Json

Namespace FinnHubNet

    Public Class FinnSettings
        Public Property ApiKey As String
        Public Property BaseURL As String
        Public Property Version As String
    End Class

    Public Class News
        Public Property Datetime As Long ' Unix seconds
        Public Property Headline As String
        Public Property Summary As String
        Public Property Url As String
    End Class

    Public Class Recommendation
        Public Property period As String
        Public Property strongBuy As Integer
        Public Property buy As Integer
        Public Property hold As Integer
        Public Property sell As Integer
        Public Property strongSell As Integer
    End Class

    Public Class NewsSentiment
        <JsonProperty("companyNewsScore")> Public Property NewsScore As Double
        <JsonProperty("sectorAverageBullishPercent")> Public Property AverageBullishPercent As Double
        <JsonProperty("sectorAverageNewsScore")> Public Property AverageNewsScore As Double
        Public Property Sentiment As SentimentShare
    End Class

    Public Class SentimentShare
        Public Property BullishPercent As Double
    End Class

    Public Class PriceTarget
        Public Property lastUpdated As String
        Public Property targetHigh As Double
        Public Property targetLow As Double
        Public Property targetMean As Double
        Public Property targetMedian As Double
    End Class

    Public Class [Get]
        Private Sub New()
        End Sub

        ' fromDate and toDate as yyyy-MM-dd.
        Public Shared Function CompanyNews(settings As FinnSettings, symbol As String, fromDate As String, toDate As String) As List(Of News)
            Return Fetch(Of List(Of News))(settings, "/company-news?symbol=" & Uri.EscapeDataString(symbol) & "&from=" & fromDate & "&to=" & toDate)
        End Function

        Public Shared Function News(settings As FinnSettings, category As String) As List(Of News)
            Return Fetch(Of List(Of News))(settings, "/news?category=" & Uri.EscapeDataString(category))
        End Function

        Public Shared Function Recommendations(settings As FinnSettings, symbol As String) As List(Of Recommendation)
            Return Fetch(Of List(Of Recommendation))(settings, "/stock/recommendation?symbol=" & Uri.EscapeDataString(symbol))
        End Function

        Public Shared Function Sentiment(settings As FinnSettings, symbol As String) As NewsSentiment
            Return Fetch(Of NewsSentiment)(settings, "/news-sentiment?symbol=" & Uri.EscapeDataString(symbol))
        End Function

        Public Shared Function Target(settings As FinnSettings, symbol As String) As PriceTarget
            Return Fetch(Of PriceTarget)(settings, "/stock/price-target?symbol=" & Uri.EscapeDataString(symbol))
        End Function

        Private Shared Function Fetch(Of T)(settings As FinnSettings, path As String) As T
            Using client As New WebClient()
                client.Encoding = Text.Encoding.UTF8
                client.Headers.Add("X-Finnhub-Token", settings.ApiKey)
                Return JsonConvert.DeserializeObject(Of T)(client.DownloadString(settings.BaseURL & settings.Version & path))
            End Using
        End Function
    End Class

End Namespace
