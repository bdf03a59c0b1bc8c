' Stand-in for the Skender.Stock.Indicators library (not served here): only the members MarketInvestorPro calls.
' Each Get* returns one result per quote, in input order; a value stays Nothing until the
' indicator has enough quotes.

Namespace Skender.Stock.Indicators

    Public Class Quote
        Public Property [Date] As DateTime
        Public Property Open As Double
        Public Property High As Double
        Public Property Low As Double
        Public Property Close As Double
        Public Property Volume As Double
    End Class

    Public Class EmaResult
        Public Property [Date] As DateTime
        Public Property Ema As Double?
    End Class

    Public Class SmaResult
        Public Property [Date] As DateTime
        Public Property Sma As Double?
    End Class

    Public Class StochResult
        Public Property [Date] As DateTime
        Public Property Oscillator As Double?
        Public Property Signal As Double?
    End Class

    Public Class MacdResult
        Public Property [Date] As DateTime
        Public Property Macd As Double?
        Public Property Signal As Double?
    End Class

    Public Class RsiResult
        Public Property [Date] As DateTime
        Public Property Rsi As Double?
    End Class

    Public Class AtrResult
        Public Property [Date] As DateTime
        Public Property Atr As Double?
        Public Property Atrp As Double?
    End Class

    Public Class Indicator

        ' Exponential moving average of the close; the first value (index n-1) is the simple average.
        Public Shared Function GetEma(quotes As IEnumerable(Of Quote), lookbackPeriods As Integer) As IEnumerable(Of EmaResult)
            Dim ema = Smoothed(Closes(quotes), lookbackPeriods, 2 / (lookbackPeriods + 1))
            Return quotes.Select(Function(q, i) New EmaResult With {.Date = q.Date, .Ema = ema(i)}).ToList()
        End Function

        ' Simple moving average of the close. The library's "extended" error statistics are not read
        ' by the program, so the flag changes nothing here.
        Public Shared Function GetSma(quotes As IEnumerable(Of Quote), lookbackPeriods As Integer, Optional extended As Boolean = False) As IEnumerable(Of SmaResult)
            Dim sma = Average(Closes(quotes), lookbackPeriods)
            Return quotes.Select(Function(q, i) New SmaResult With {.Date = q.Date, .Sma = sma(i)}).ToList()
        End Function

        ' %K = 100 * (close - lowest low) / (highest high - lowest low) over the lookback, smoothed by
        ' a simple average (the oscillator), whose simple average is the signal.
        Public Shared Function GetStoch(quotes As IEnumerable(Of Quote), lookbackPeriods As Integer, signalPeriods As Integer, smoothPeriods As Integer) As IEnumerable(Of StochResult)
            Dim q = quotes.ToList()
            Dim k As New List(Of Double?)
            For i = 0 To q.Count - 1
                If i < lookbackPeriods - 1 Then
                    k.Add(Nothing)
                Else
                    Dim window = q.GetRange(i - lookbackPeriods + 1, lookbackPeriods)
                    Dim hh = window.Max(Function(x) x.High)
                    Dim ll = window.Min(Function(x) x.Low)
                    k.Add(If(hh = ll, 0, 100 * (q(i).Close - ll) / (hh - ll)))
                End If
            Next
            Dim oscillator = Average(k, smoothPeriods)
            Dim signal = Average(oscillator, signalPeriods)
            Return q.Select(Function(x, i) New StochResult With {.Date = x.Date, .Oscillator = oscillator(i), .Signal = signal(i)}).ToList()
        End Function

        ' MACD = EMA(fast) - EMA(slow) of the close; the signal is the EMA of the MACD.
        Public Shared Function GetMacd(quotes As IEnumerable(Of Quote), fastPeriods As Integer, slowPeriods As Integer, signalPeriods As Integer) As IEnumerable(Of MacdResult)
            Dim c = Closes(quotes)
            Dim fast = Smoothed(c, fastPeriods, 2 / (fastPeriods + 1))
            Dim slow = Smoothed(c, slowPeriods, 2 / (slowPeriods + 1))
            Dim macd = fast.Select(Function(f, i) f - slow(i)).ToList()
            Dim signal = Smoothed(macd, signalPeriods, 2 / (signalPeriods + 1))
            Return quotes.Select(Function(q, i) New MacdResult With {.Date = q.Date, .Macd = macd(i), .Signal = signal(i)}).ToList()
        End Function

        ' RSI = 100 - 100 / (1 + average gain / average loss), both averages Wilder-smoothed; first
        ' value at index n, as the first change is at index 1.
        Public Shared Function GetRsi(quotes As IEnumerable(Of Quote), lookbackPeriods As Integer) As IEnumerable(Of RsiResult)
            Dim q = quotes.ToList()
            Dim gain As New List(Of Double?) From {Nothing}
            Dim loss As New List(Of Double?) From {Nothing}
            For i = 1 To q.Count - 1
                gain.Add(Math.Max(q(i).Close - q(i - 1).Close, 0))
                loss.Add(Math.Max(q(i - 1).Close - q(i).Close, 0))
            Next
            Dim avgGain = Smoothed(gain, lookbackPeriods, 1 / lookbackPeriods)
            Dim avgLoss = Smoothed(loss, lookbackPeriods, 1 / lookbackPeriods)
            Dim result As New List(Of RsiResult)
            For i = 0 To q.Count - 1
                Dim r As New RsiResult With {.Date = q(i).Date}
                If avgLoss(i).HasValue Then r.Rsi = If(avgLoss(i).Value = 0, 100, 100 - 100 / (1 + avgGain(i).Value / avgLoss(i).Value))
                result.Add(r)
            Next
            Return result
        End Function

        ' Average true range: the Wilder-smoothed true range (high - low, widened to the previous
        ' close); Atrp is that as a percent of the close.
        Public Shared Function GetAtr(quotes As IEnumerable(Of Quote), lookbackPeriods As Integer) As IEnumerable(Of AtrResult)
            Dim q = quotes.ToList()
            Dim tr As New List(Of Double?)
            For i = 0 To q.Count - 1
                Dim range = q(i).High - q(i).Low
                If i > 0 Then range = Math.Max(range, Math.Max(Math.Abs(q(i).High - q(i - 1).Close), Math.Abs(q(i).Low - q(i - 1).Close)))
                tr.Add(range)
            Next
            Dim atr = Smoothed(tr, lookbackPeriods, 1 / lookbackPeriods)
            Return q.Select(Function(x, i) New AtrResult With {.Date = x.Date, .Atr = atr(i), .Atrp = atr(i) / x.Close * 100}).ToList()
        End Function

        Private Shared Function Closes(quotes As IEnumerable(Of Quote)) As List(Of Double?)
            Return quotes.Select(Function(q) CType(q.Close, Double?)).ToList()
        End Function

        ' Simple average of the last n values; Nothing while any of them is Nothing (the series here
        ' are Nothing only at their start).
        Private Shared Function Average(values As List(Of Double?), n As Integer) As List(Of Double?)
            Dim result As New List(Of Double?)
            For i = 0 To values.Count - 1
                If i < n - 1 OrElse Not values(i - n + 1).HasValue Then
                    result.Add(Nothing)
                Else
                    Dim sum As Double = 0
                    For j = i - n + 1 To i
                        sum += values(j).Value
                    Next
                    result.Add(sum / n)
                End If
            Next
            Return result
        End Function

        ' Seeded with the simple average of the first n values, then value = previous + k * (x - previous):
        ' k = 2 / (n + 1) for an EMA, 1 / n for Wilder smoothing.
        Private Shared Function Smoothed(values As List(Of Double?), n As Integer, k As Double) As List(Of Double?)
            Dim seed = Average(values, n)
            Dim result As New List(Of Double?)
            For i = 0 To values.Count - 1
                If i > 0 AndAlso result(i - 1).HasValue Then
                    result.Add(result(i - 1) + k * (values(i) - result(i - 1)))
                Else
                    result.Add(seed(i))
                End If
            Next
            Return result
        End Function
    End Class

End Namespace
