Imports Microsoft.ML

''' <summary>
''' The price trainer MarketInvestorPro's prediction window starts. Arguments: the data CSV, the
''' model file, then the open, stochastic signal and MACD value to predict for; a last argument is
''' not used. The window reads the banner, "Average RMS:", "Average R-squared:" and
''' "Predicted Close:" lines from the output, so their text must stay as it is.
''' </summary>
Module Program

    Sub Main(args As String())
        Dim dataPath As String = LocalPath(args(0))
        Dim modelPath As String = LocalPath(args(1))

        Dim mlContext As New MLContext()
        Dim trainingData As IDataView = mlContext.Data.LoadFromEnumerable(ReadRows(dataPath))

        ' Close is learned from the open, the stochastic signal and the MACD line.
        Dim pipeline = mlContext.Transforms.Concatenate("Features", "Open", "Stoch1", "Macd1") _
            .Append(mlContext.Transforms.NormalizeMinMax("Features")) _
            .Append(mlContext.Regression.Trainers.Sdca(labelColumnName:="Close", featureColumnName:="Features"))

        Console.WriteLine("=============== Cross-validating to get model's accuracy metrics ===============")
        Dim cvResults = mlContext.Regression.CrossValidate(trainingData, pipeline, numberOfFolds:=5, labelColumnName:="Close")
        Dim model As ITransformer = pipeline.Fit(trainingData)
        Console.WriteLine("=============== End of training process ===============")

        Console.WriteLine("*************************************************************************************************************")
        Console.WriteLine("*       Metrics for Regression model")
        Console.WriteLine("*------------------------------------------------------------------------------------------------------------")
        Console.WriteLine("*       Average RMS:          " & cvResults.Average(Function(r) r.Metrics.RootMeanSquaredError).ToString("0.####"))
        Console.WriteLine("*       Average R-squared:    " & cvResults.Average(Function(r) r.Metrics.RSquared).ToString("0.####"))
        Console.WriteLine("*************************************************************************************************************")

        Console.WriteLine("=============== Saving the model  ===============")
        mlContext.Model.Save(model, trainingData.Schema, modelPath)
        Console.WriteLine("The model is saved to " & modelPath)
        Console.WriteLine("=============== Done! ===============")

        Console.WriteLine("Using model to make single prediction")
        Dim sample As New ModelInput With {
            .Open = Single.Parse(args(2)),
            .Stoch1 = Single.Parse(args(3)),
            .Macd1 = Single.Parse(args(4))
        }
        Dim engine = mlContext.Model.CreatePredictionEngine(Of ModelInput, ModelOutput)(model)
        Dim result As ModelOutput = engine.Predict(sample)
        Console.WriteLine("Open: " & sample.Open & ", Stoch_1_1: " & sample.Stoch1 & ", MACD_1_1: " & sample.Macd1)
        Console.WriteLine("Predicted Close: " & result.Score.ToString("0.####"))
        Console.WriteLine("=============== End of process, hit any key to finish ===============")
    End Sub

    ''' <summary>
    ''' The program builds its paths with backslashes; elsewhere than on Windows they become slashes.
    ''' </summary>
    Private Function LocalPath(ByVal sPath As String) As String
        Return sPath.Replace("\"c, Path.DirectorySeparatorChar)
    End Function

    ''' <summary>
    ''' Columns: date, open, close, high, low, ema18, ema50, ema100, sma150, sma200, stoch1, stoch2,
    ''' macd1, macd2, rsi. The header row, and rows without a close (the last one is the row to
    ''' predict), are skipped.
    ''' </summary>
    Private Function ReadRows(ByVal dataPath As String) As List(Of ModelInput)
        Dim lstRows As New List(Of ModelInput)
        For Each sLine As String In File.ReadAllLines(dataPath).Skip(1)
            Dim sCells() As String = SplitCsv(sLine)
            If sCells.Length < 13 Then Continue For

            Dim xRow As New ModelInput
            If Single.TryParse(sCells(1), xRow.Open) And Single.TryParse(sCells(2), xRow.Close) And
               Single.TryParse(sCells(10), xRow.Stoch1) And Single.TryParse(sCells(12), xRow.Macd1) Then
                lstRows.Add(xRow)
            End If
        Next
        Return lstRows
    End Function

    ''' <summary>
    ''' Splits one CSV line; a quoted cell may hold commas, and "" in it stands for one quote.
    ''' </summary>
    Private Function SplitCsv(ByVal sLine As String) As String()
        Dim lstCells As New List(Of String)
        Dim sCell As New Text.StringBuilder
        Dim inQuotes As Boolean = False
        For i As Integer = 0 To sLine.Length - 1
            Dim c As Char = sLine(i)
            If c = """"c Then
                If inQuotes AndAlso i + 1 < sLine.Length AndAlso sLine(i + 1) = """"c Then
                    sCell.Append(c)
                    i += 1
                Else
                    inQuotes = Not inQuotes
                End If
            ElseIf c = ","c And Not inQuotes Then
                lstCells.Add(sCell.ToString())
                sCell.Clear()
            Else
                sCell.Append(c)
            End If
        Next
        lstCells.Add(sCell.ToString())
        Return lstCells.ToArray()
    End Function
End Module
