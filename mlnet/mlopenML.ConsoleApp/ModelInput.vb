Imports Microsoft.ML.Data

''' <summary>
''' One row of MLDat.csv as the model sees it: the day's open and the stochastic signal and MACD
''' line that stand beside it, with the day's close as the label.
''' </summary>
Public Class ModelInput
    Public Property Open As Single
    Public Property Stoch1 As Single
    Public Property Macd1 As Single
    Public Property Close As Single
End Class

Public Class ModelOutput
    <ColumnName("Score")>
    Public Property Score As Single
End Class
