Imports System.IO

''' <summary>
''' The trade ticket for currSym. A manual trade may buy or sell at any price; a Machine Learning
''' trade is a buy at the predicted price. OK hands the trade to Form1 through the trr* values
''' and records the indicator snapshot that the trade history shows.
''' </summary>
Public Class frmTrade
    Private isManual As Boolean

    Public Sub New(ByVal title As String, ByVal manual As Boolean)
        ' This call is required by the designer.
        InitializeComponent()
        Me.Text = title
        isManual = manual
    End Sub

    Public Sub New(ByVal title As String, ByVal price As Double, ByVal manual As Boolean)
        Me.New(title, manual)
        txtPrice.Value = CDec(Math.Round(price, 2))
    End Sub

    Private Sub frmTrade_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' A stale True from an earlier ticket must not record this one when it is cancelled.
        trrcContinue = False
        lblSymbol.Text = currSym
        txtNotes.Text = Me.Text
        dtTrade.Value = Date.Today
        If isManual Then
            ' Form1 sets trrecCost after the constructor has run, so it is read here.
            txtPrice.Value = CDec(Math.Round(trrecCost, 2))
            rbBuy.Checked = trrecBuy
            rbSell.Checked = Not trrecBuy
        Else
            rbBuy.Checked = True
            rbSell.Enabled = False
            txtPrice.Enabled = False
        End If
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        trrecBuy = rbBuy.Checked
        trrecCost = CDbl(txtPrice.Value)
        trrecQTY = CInt(txtQTY.Value)
        trrecDate = dtTrade.Value.ToString("yyyy-MM-dd")
        ' Column N is later split on "-" and "|" for the TP / SL part, so the notes hold neither.
        trrNotes = txtNotes.Text.Replace("-", " ").Replace("|", " ")
        trrcContinue = True
        SaveSnapshot()
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies the charts the indicator window saved, their captions and its pattern and
    ''' suggestion texts into images\charts\SYM\date, where the trade history reads them. It runs
    ''' only while the indicator window shows this symbol.
    ''' </summary>
    Private Sub SaveSnapshot()
        Dim frmTI As frmTest = Form1.frmTechIndicators
        If frmTI Is Nothing OrElse frmTI.Text <> "Technical Indicators - " & currSym Then Exit Sub
        Dim chartPath As String = Application.StartupPath & "\images\charts\"
        Dim myFolder As String = chartPath & currSym & "\" & trrecDate
        Directory.CreateDirectory(myFolder)
        Dim captions As New Dictionary(Of String, String) From {
            {"candles", Form1.xCandles.lblData.Text}, {"stoch", Form1.xStoch.lblData.Text},
            {"macd", Form1.xMACD.lblData.Text}, {"atr", Form1.xATR.lblData.Text}, {"rsi", Form1.xRSI.lblData.Text}}
        For Each chart In captions
            If File.Exists(chartPath & chart.Key & ".png") Then File.Copy(chartPath & chart.Key & ".png", myFolder & "\" & chart.Key & ".png", True)
            File.WriteAllText(myFolder & "\" & chart.Key & ".txt", chart.Value)
        Next
        ' "patterns|suggestions": each list starts with a comma, because the reader skips its
        ' first element.
        Dim patterns As String = ""
        For Each lbl In frmTI.fpanelPat.Controls.OfType(Of Label)()
            patterns &= "," & lbl.Text
        Next
        Dim suggestions As String = ""
        For Each lbl In frmTI.fPanelSug.Controls.OfType(Of Label)()
            suggestions &= "," & lbl.Text
        Next
        File.WriteAllText(myFolder & "\patterns.txt", patterns & "|" & suggestions)
    End Sub
End Class
