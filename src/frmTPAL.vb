''' <summary>
''' A dialog for editing take-profit and stop-loss prices for a position: the constructor loads the
''' current TP, SL, price and quantity, and the user can keep them, pull a fresh price, or have them
''' recomputed from cash-risk settings. GetTPSLDat rewrites TP and SL, while GetTPSLDatLimited only
''' refreshes the ATR-based warning icons and tooltips; both finish by calling PotentialPL to show
''' profit and loss in money. The bGetLim flag keeps the TextChanged handlers from re-entering the
''' limited refresh while GetTPSLDat is writing the boxes. OK stores the results in newTP and newSL
''' and sets TPSLUpdate.
''' </summary>
Public Class frmTPAL
    ''' <summary>
    ''' While False, GetTPSLDatLimited returns at once, so TextChanged events raised by GetTPSLDat's
    ''' own writes do no work.
    ''' </summary>
    Private bGetLim As Boolean
    Public Sub New(xTP As Double, xSL As Double, xCP As Double, xQTY As Integer)
        InitializeComponent()
        ' Set before the text assignments, because each one raises TextChanged, which calls
        ' GetTPSLDatLimited.
        bGetLim = True
        txtTP.Text = xTP
        txtSL.Text = xSL
        txtCP.Text = xCP
        txtQTY.Text = xQTY
        txtMarketVal.Text = xCP * xQTY


        ' Refreshes the warnings and tooltips for the passed values without replacing TP or SL.
        GetTPSLDatLimited()
        TPSLUpdate = False
    End Sub
    Private Sub btnOK_Click(sender As Object, e As EventArgs)
    End Sub
    Public Sub GetTPSLDat(bhalf As Boolean)
        bGetLim = False
        Dim iquotes As IEnumerable(Of Skender.Stock.Indicators.AtrResult) = Skender.Stock.Indicators.Indicator.GetAtr(lstXQ, My.Settings.ATRPeriod)
        Dim iatrval As Double = 0
        Dim i As Integer
        ' After the loop, i is ATRPeriod+1, so the average equals the latest ATR rounded to 2
        ' places; e.g. period 14 and ATR 1.237 gives 15×1.24/15 = 1.24.
        For i = 0 To My.Settings.ATRPeriod
            iatrval = iatrval + Math.Round(CDbl(iquotes(iquotes.Count - 1).Atr.Value), 2)
        Next
        iatrval = Math.Round(iatrval / i, 2)
        Try
            Dim mymarketprice As Double = txtCP.Text
            Dim myqty As Integer = txtQTY.Text
            Dim myNewCashVal As Double = My.Settings.CashVal
            If bhalf Then
                myNewCashVal = myNewCashVal / 2
            End If
            ' Risk and reward are fixed cash amounts spread over the quantity; e.g. cash 10000,
            ' LowWarn 2, HiWarn 4, price 50, qty 100 gives SL 50−200/100 = 48 and TP 50+400/100 =
            ' 54, or 49 and 52 when bhalf halves the cash.
            Dim LowerSW As Double = Math.Abs((myNewCashVal * (My.Settings.LowWarn / 100)))
            Dim myLoss As Double = ((mymarketprice) - (LowerSW / myqty))
            Dim HiSW As Double = Math.Abs((myNewCashVal * (My.Settings.HiWarn / 100)))
            Dim myProfit As Double = (HiSW / myqty) + mymarketprice

            txtTP.Text = Math.Round(myProfit, 2)
            txtSL.Text = Math.Round(myLoss, 2)

            Dim PriceTPDif As Double = Math.Round(Math.Abs(txtCP.Text - txtTP.Text), 2)
            Dim PriceSLDif As Double = Math.Round(Math.Abs(txtCP.Text - txtSL.Text), 2)
            ' An icon shows when the target lies more than one ATR from the current price.
            If PriceTPDif > iatrval Then
                picTPWarn.Visible = True
            Else
                picTPWarn.Visible = False
            End If

            If PriceSLDif > iatrval Then
                picSLWarn.Visible = True
            Else
                picSLWarn.Visible = False
            End If

            Try
                ' Percent from the current price: 54/50×100−100 = 8%.
                Me.ToolTip1.SetToolTip(txtTP, "Difference: " & Math.Round(((txtTP.Text / txtCP.Text * 100) - 100), 2) & "%" & vbCrLf & "ATR: " & iatrval & vbCrLf & "My Range: " & PriceTPDif)
            Catch ex As Exception

            End Try
            Try
                Me.ToolTip1.SetToolTip(txtSL, "Difference: " & Math.Round(((txtSL.Text / txtCP.Text * 100) - 100), 2) & "%" & vbCrLf & "ATR: " & iatrval & vbCrLf & "My Range: " & PriceSLDif)
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
        PotentialPL()
        bGetLim = True
    End Sub
    Public Sub GetTPSLDatLimited()
        If bGetLim = False Then Exit Sub

        Dim iquotes As IEnumerable(Of Skender.Stock.Indicators.AtrResult) = Skender.Stock.Indicators.Indicator.GetAtr(lstXQ, My.Settings.ATRPeriod)
        Dim iatrval As Double = 0
        Dim i As Integer
        For i = 0 To My.Settings.ATRPeriod
            iatrval = iatrval + Math.Round(CDbl(iquotes(iquotes.Count - 1).Atr.Value), 2)
        Next
        iatrval = Math.Round(iatrval / i, 2)

        Try
            Dim mymarketprice As Double = txtCP.Text
            Dim myqty As Integer = txtQTY.Text

            Dim PriceTPDif As Double = Math.Round(Math.Abs(txtCP.Text - txtTP.Text), 2)
            Dim PriceSLDif As Double = Math.Round(Math.Abs(txtCP.Text - txtSL.Text), 2)
            If PriceTPDif > iatrval Then
                picTPWarn.Visible = True
            Else
                picTPWarn.Visible = False
            End If

            If PriceSLDif > iatrval Then
                picSLWarn.Visible = True
            Else
                picSLWarn.Visible = False
            End If


            Try
                Me.ToolTip1.SetToolTip(txtTP, "Difference: " & Math.Round(((txtTP.Text / txtCP.Text * 100) - 100), 2) & "%" & vbCrLf & "ATR: " & iatrval & vbCrLf & "My Range: " & PriceTPDif)
            Catch ex As Exception

            End Try
            Try
                Me.ToolTip1.SetToolTip(txtSL, "Difference: " & Math.Round(((txtSL.Text / txtCP.Text * 100) - 100), 2) & "%" & vbCrLf & "ATR: " & iatrval & vbCrLf & "My Range: " & PriceSLDif)
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
        PotentialPL()
    End Sub


    Private Sub btnCost_Click(sender As Object, e As EventArgs) Handles btnCost.Click
        ' After the fetch, TP and SL are recomputed from whatever price txtCP then holds.
        GetYahooData(currSym, txtCP)
        GetTPSLDat(False)

    End Sub

    Private Sub btnTPSL_Click(sender As Object, e As EventArgs) Handles btnTPSL.Click
        GetTPSLDat(False)
    End Sub

    Private Sub txtTP_TextChanged(sender As Object, e As EventArgs) Handles txtTP.TextChanged
        GetTPSLDatLimited()
    End Sub

    Private Sub txtSL_TextChanged(sender As Object, e As EventArgs) Handles txtSL.TextChanged
        GetTPSLDatLimited()
    End Sub

    Private Sub txtCP_TextChanged(sender As Object, e As EventArgs) Handles txtCP.TextChanged
        Try
            ' Updates only market value and P/L; the ATR warnings are not refreshed here.
            txtMarketVal.Text = CDbl(txtCP.Text) * CDbl(txtQTY.Text)
            PotentialPL()
        Catch ex As Exception

        End Try
    End Sub
    Public Sub PotentialPL()
        Try
            ' With TP 54, price 50 and qty 100, profit is 400; with SL 48, loss is 200.
            ' Non-numeric text leaves both boxes unchanged.
            txtProfit.Text = Math.Round((txtTP.Text - txtCP.Text) * txtQTY.Text, 2)
            txtLoss.Text = Math.Round((txtCP.Text - txtSL.Text) * txtQTY.Text, 2)
        Catch ex As Exception

        End Try


    End Sub
    Private Sub txtQTY_TextChanged(sender As Object, e As EventArgs) Handles txtQTY.TextChanged
        PotentialPL()
    End Sub

    Private Sub btnOK_Click_1(sender As Object, e As EventArgs) Handles btnOK.Click
        TPSLUpdate = True
        ' Whole numbers get two decimals, so "54" is stored as "54.00".
        If txtTP.Text.Contains(".") = False Then
            txtTP.Text &= ".00"
        End If
        If txtSL.Text.Contains(".") = False Then
            txtSL.Text &= ".00"
        End If
        newTP = txtTP.Text
        newSL = txtSL.Text

        Me.Close()
    End Sub


End Class
