''' <summary>
''' Values shared by the forms, controls and modules: the listing, the selected stock, its price
''' history, the licence state and the values a trade dialog hands back to Form1.
''' </summary>
Module sharedparams
    ''' <summary>
    ''' StockItem is a value type, so an item read from lstStocks is a copy; changing one of its
    ''' fields means writing the whole item back into the list.
    ''' </summary>
    Public Structure StockItem
        Dim xSymbol As String
        Dim xName As String
        Dim xLastSale As Double
        Dim xIndustry As String
        Dim xExchange As String
    End Structure

    Public Structure CandleStick
        Dim xid As Integer
        Dim xDate As String
        Dim xOpen As Double
        Dim xHigh As Double
        Dim xLow As Double
        Dim xClose As Double
        Dim xVol As Long
    End Structure

    ''' <summary>
    ''' Copying a SearchStock copies every field except xStochs, which is a List reference, so both
    ''' copies share one list of results.
    ''' </summary>
    Public Structure SearchStock
        Dim xsym As String
        Dim xname As String
        Dim xLastSale As Double
        Dim xVolume As Long
        Dim xDate As String
        Dim xStochLast As Double
        Dim xStochs As List(Of Skender.Stock.Indicators.StochResult)
        Dim xATR As Double
        Dim xEMA18 As Double
        Dim xEMA50 As Double
        Dim xEMA100 As Double
        Dim xSMA150 As Double
    End Structure

    'listing and selection
    Public lstStocks As List(Of StockItem)
    ''' <summary>
    ''' Module fields start at their type defaults. The lists are Nothing until something assigns
    ''' them, so they must be created before any Add or read.
    ''' </summary>
    Public StockToAdd As StockItem
    Public currSym As String
    Public lstCandles As List(Of CandleStick)
    Public lstXQ As List(Of Skender.Stock.Indicators.Quote)
    Public lstXQ_modal As List(Of Skender.Stock.Indicators.Quote)
    Public lstSearchStocks As List(Of SearchStock)
    Public ysMarketState As String
    Public boolNews As Boolean

    'licence
    Public isLicensed As Boolean
    Public licensedat As String
    Public xlic As cumulusgate.services
    Public license As cumulusgate.LicenseDetails

    'state flags
    Public isReadyforInput As Boolean
    ''' <summary>
    ''' These flags start False. Every form reads and writes the same single copy, with no locking
    ''' around it.
    ''' </summary>
    Public isStockDataReady As Boolean
    Public skipPredictionUpdate As Boolean
    Public historyopen As Boolean
    Public CefInit As Boolean

    'trade dialog results
    Public trrecBuy As Boolean
    Public trrcContinue As Boolean
    ''' <summary>
    ''' The trade results keep their last values between dialogs until a dialog overwrites them.
    ''' </summary>
    Public trrecCost As Double
    Public trrecQTY As Integer
    Public trrecDate As String
    Public trrNotes As String

    'TP / SL
    Public TPSLCheck As Boolean
    Public TPSLUpdate As Boolean
    ''' <summary>
    ''' newTP and newSL hold text, not numbers, and are Nothing until set.
    ''' </summary>
    Public newTP As String
    Public newSL As String

    Public IndicatorToAdd As String
    Public settings As FinnHubNet.FinnSettings
    ''' <summary>
    ''' dtStart and dtEnd hold Date.MinValue until assigned.
    ''' </summary>
    Public dtStart As Date
    Public dtEnd As Date
    Public StockAveragePrice As Double
    Public cashoutval As Double
    Public dlFName As String

    'page templates
    Public htmlCandle As String
    Public htmlTicker As String
    Public htmlAnalysis As String
    Public htmlcompanyprofile As String
    Public htmlfundamentalinfo As String
    Public htmlSymbolinfo As String
End Module
