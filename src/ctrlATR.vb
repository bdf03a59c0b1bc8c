' Wraps a native indicator library as a SpreadsheetGear worksheet function and draws an Average
' True Range chart. tl_ATR looks up an indicator by name in the DLL and checks the argument count
' against the library's input and option counts. It then packs the values into flat arrays, calls
' the library and reshapes the flat output into a rows-by-outputs array. ctrlATR separately
' computes ATR from the shared quotes with Skender.Stock.Indicators and plots the most recent days
' as a spline.
Imports System.Windows.Forms.DataVisualization.Charting
Imports MetroSet_UI
Imports SpreadsheetGear
Imports SpreadsheetGear.CustomFunctions
Imports Skender.Stock.Indicators

Public Class tl_ATR
    Inherits SpreadsheetGear.CustomFunctions.Function
    Private Declare Ansi Function TI_GetIndicator Lib "tulipcell64.dll" Alias "GetIndicator" (ByVal name As String) As Long
    Private Declare Ansi Function TI_Call Lib "tulipcell64.dll" Alias "Call" (ByVal index As Long, ByVal size As Long, ByRef inputs_in As Double, ByRef options As Double, ByRef outputs As Double) As Long
    Private Declare Ansi Function TI_GetStart Lib "tulipcell64.dll" Alias "GetStart" (ByVal index As Long, ByRef options As Double) As Long
    Private Declare Ansi Function TI_GetInputCount Lib "tulipcell64.dll" Alias "GetInputCount" (ByVal index As Long) As Long
    Private Declare Ansi Function TI_GetOptionCount Lib "tulipcell64.dll" Alias "GetOptionCount" (ByVal index As Long) As Long
    Private Declare Ansi Function TI_GetOutputCount Lib "tulipcell64.dll" Alias "GetOutputCount" (ByVal index As Long) As Long

    ''' <summary>
    ''' The constructor is private, so this shared field is the only instance created outside the
    ''' class.
    ''' </summary>
    Public Shared MyATRSingleton As New tl_ATR()

    ''' <summary>
    ''' Returns an Object that holds either 0 on failure or a two-dimensional array indexed by data
    ''' position, then output number.
    ''' </summary>
    Function TI_CallByName(ByVal name As String, ParamArray params() As Object) As Object
        Dim val_return As Object = 0
        Dim index As Long
        index = TI_GetIndicator(name)
        If index < 0 Then
            MsgBox("Error. Couldn't find indicator index for " & name & ".", MsgBoxStyle.Critical, "TulipCell " & (Err.Number))
            Return val_return
        End If
        Dim inputs_count, options_count, outputs_count As Long
        inputs_count = TI_GetInputCount(index)
        options_count = TI_GetOptionCount(index)
        outputs_count = TI_GetOutputCount(index)
        ' The parameters must be exactly the indicator's inputs followed by its options. Evaluate
        ' passes four, so the call goes ahead only when the library reports inputs plus options
        ' totalling four.
        If ((UBound(params) + 1) <> (inputs_count + options_count)) Then
            MsgBox("Error: Wrong number of inputs or options for TI_CallByName(" & name & ").", MsgBoxStyle.Critical, "TulipCell " & (Err.Number))
            Return val_return
        End If
        ' size is the parameter count, and it becomes both the length passed to TI_Call and the
        ' row count of the result.
        Dim size As Long = params.Count
        Dim inputs(size * inputs_count) As Double
        Dim options(options_count) As Double
        Dim outputs(size * outputs_count) As Double
        Dim i, j As Long
        i = 0
        ' Each input receives a single value, stored consecutively from index 0.
        For j = 0 To inputs_count - 1
            inputs(i) = CDbl(params(j))
            i = i + 1
        Next
        For i = 0 To options_count - 1
            options(i) = CDbl(params(i + inputs_count))
        Next
        Dim ret As Long
        ' The arrays are passed by their first element so the library writes into them in place; a
        ' nonzero return leaves the result as 0.
        ret = TI_Call(index, size, inputs(0), options(0), outputs(0))
        If (ret <> 0) Then
            Return val_return
        End If
        ' TI_GetStart gives the number of leading positions that have no output for these options.
        Dim output_offset = TI_GetStart(index, options(0))
        Dim res(size, outputs_count) As Object
        Dim output_i, position As Long
        ' Outputs are laid out as one block of size values per output. For example, with size 4,
        ' one output and a start of 2, i 0 to 3 fill rows 0 to 3 of column 0 with rows 0 and 1
        ' blank, and i 4 lands blank in row 0 of column 1.
        For i = 0 To UBound(outputs)
            output_i = Int(i / size)
            position = i Mod size
            If (position < output_offset) Then
                res(position, output_i) = ""
            Else
                res(position, output_i) = outputs(i)
            End If
        Next

        val_return = res
        If Err.Number <> 0 Then MsgBox(Err.Description & vbNewLine & "Line: " & Erl, MsgBoxStyle.Critical, "TulipCell " & (Err.Number))

        Return val_return
    End Function

    Public Overrides Sub Evaluate(ByVal arguments As IArguments, ByVal result As IValue)
        If arguments.Count = 4 Then
            ' Evaluate supplies four numbers in order; any other argument count yields a #VALUE!
            ' error.
            result.Number = TI_CallByName("atr", arguments.GetNumber(0), arguments.GetNumber(1), arguments.GetNumber(2), arguments.GetNumber(3))
        Else : result.Error = ValueError.Value
        End If
    End Sub

    Private Sub New()
        ' Invariant volatility means recalculation depends only on the arguments.
        MyBase.New("tl_ATR", Volatility.Invariant, SpreadsheetGear.CustomFunctions.ValueType.Number)
    End Sub
End Class
Public Class ctrlATR

    ''' <summary>
    ''' Rebuilds Chart1 from scratch on each call, colours its single series with clr and returns
    ''' True.
    ''' </summary>
    Public Function GenChart(ByVal clr As Color)

        lblData.Text = "Average True Range" & " | Period: " & My.Settings.ATRPeriod

        ' Reads the shared quote list, so that list must be filled before this runs.
        Dim quotes As IEnumerable(Of Quote) = sharedparams.lstXQ
        Dim atrr As IEnumerable(Of AtrResult) = Indicator.GetAtr(quotes, My.Settings.ATRPeriod)
        Dim atr As List(Of Double)
        Dim lstdates As List(Of String)

        Chart1.ChartAreas.Clear()
        Chart1.ChartAreas.Add("Chart 1")
        Chart1.Series.Clear()

        Dim ser1 As Series = Chart1.Series.Add("ATR-" & My.Settings.ATRPeriod)

        With ser1
            .Color = clr
            .ChartType = SeriesChartType.Spline
            .IsVisibleInLegend = False
        End With

        atr = New List(Of Double)
        lstdates = New List(Of String)

        Dim ymn As Double

        ymn = 99999

        ' Walks backward from the newest result, so the lists are built newest first.
        ' My.Settings.Days must not exceed the result count, because atrr.Count - J would
        ' otherwise go negative.
        For J As Integer = 1 To My.Settings.Days
            atr.Add(Math.Round(Convert.ToDouble(atrr(atrr.Count - J).Atr), 2))
            lstdates.Add(atrr(atrr.Count - J).Date)
            ' ymn starts at 99999 and ends as the smallest rounded ATR among the days shown.
            If atrr(atrr.Count - J).Atr < ymn Then
                ymn = Math.Round(Convert.ToDouble(atrr(atrr.Count - J).Atr), 2)
            End If
        Next

        ' Leaves 10% space below the lowest value; a minimum of 2.50 gives an axis floor of 2.25.
        ymn = ymn - (ymn * 0.1)

        ' Puts both lists back into chronological order, keeping dates and values aligned.
        atr.Reverse()
        lstdates.Reverse()

        ' adding formatting

        With Chart1.ChartAreas(0)

            .AxisX.MajorGrid.Interval = 5
            .AxisX.MajorGrid.LineDashStyle = ChartDashStyle.DashDot
            .AxisX.MinorGrid.LineDashStyle = ChartDashStyle.Dot
            .AxisX.MinorGrid.LineColor = Color.LightGray
            .AxisX.MajorGrid.LineColor = Color.LightGray
            .AxisY.MajorGrid.LineDashStyle = ChartDashStyle.DashDot
            .AxisY.MinorGrid.LineDashStyle = ChartDashStyle.Dot
            .AxisY.MinorGrid.LineColor = Color.LightGray
            .AxisY.MajorGrid.LineColor = Color.LightGray
            .AxisX.Minimum = 0
            .AxisY.Minimum = ymn
        End With

        Dim i As Integer = 1

        ' The X values are date strings, so points are placed in sequence rather than on a numeric
        ' date scale.
        For i = 1 To My.Settings.Days
            ser1.Points.AddXY(lstdates(i - 1), atr(i - 1))
        Next

        i = 0

        Return (True)

    End Function

End Class
