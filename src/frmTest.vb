' Shows technical-analysis results for the current symbol in a form that works alongside Form1.
' doPatternsCheck fetches chart patterns, indicator counts with trend strength, and support levels
' from three online scans. It fills two flow panels with labels and passes the levels to the
' supplied ctrlCandles. The form keeps Form1's status timer stopped from construction until it
' starts closing, and shows Form1's wait picture from Load until Shown. It is registered as
' Form1.frmTechIndicators from Load until FormClosed.
Imports Newtonsoft.Json

Public Class frmTest
    ''' <summary>
    ''' When True, the form closes itself in Shown, right after its first display.
    ''' </summary>
    Private xcl As Boolean
    ''' <summary>
    ''' Heights of the controls in SplitContainer1's second panel, rebuilt from scratch on each
    ''' doPatternsCheck call after both panels are filled.
    ''' </summary>
    Dim lstCtrlHeights As List(Of Integer)
    Public Sub New(ByVal closeme As Boolean)


        ' This call is required by the designer.
        InitializeComponent()
        ' Paired with the Start in FormClosing, so the status timer stays paused for the whole
        ' life of this form.
        Form1.tmrStatus.Stop()
        ' Add any initialization after the InitializeComponent() call.

        xcl = closeme

    End Sub

    Private Sub frmTest_Validated(sender As Object, e As EventArgs) Handles Me.Validated

    End Sub

    Private Sub frmTest_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Load has already run by now, so closing here still goes through FormClosing and
        ' FormClosed, which restart the timer and clear the registration.
        If xcl = True Then
            Me.Close()
        End If
        ' Hides the wait picture that Load made visible and repainted.
        Form1.picWait.Visible = False
    End Sub
    ''' <summary>
    ''' The three requests run in a fixed order: patterns, then indicators, then support levels.
    ''' DeserializeObject returns Object, so every key lookup below is late bound. Any exception
    ''' from a request, a missing key or a conversion lands in the empty Catch. That stops the
    ''' method silently and leaves the panels partly filled.
    ''' </summary>
    Public Sub doPatternsCheck(ByVal yctrCandles As ctrlCandles)
        ' Without a connection it warns, clears boolNews and returns before touching either panel
        ' or lstCtrlHeights.
        If Form1.CheckForInternetConnection() = False Then
            MetroSet_UI.Forms.MetroSetMessageBox.Show(Me, "Could not connect to online data...", "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            boolNews = False
            Exit Sub
        Else

        End If
        lstCtrlHeights = New List(Of Integer)
        Dim tst As String = CurlyPost(RestSharp.Method.GET, "https://finnhub.io/api/v1/scan/pattern?symbol=" & currSym & "&resolution=D&token=YOUR_FINNHUB_TOKEN")
        Dim results = JsonConvert.DeserializeObject(tst)

        ' Splitting on "{" gives one more piece than there are opening braces, so countmydata is
        ' one less than the brace count. For example, an outer object plus two point objects is 3
        ' braces, 4 pieces, countmydata 2, and the loop reads points 0 and 1.
        Dim ss As String() = tst.Split("{")
        Dim countmydata As Integer = ss.Count - 2
        ' Old controls go through DisposeControls and are then removed, so each call replaces the
        ' panels' contents instead of appending to them.
        DisposeControls(fpanelPat)
        DisposeControls(fPanelSug)
        fpanelPat.Controls.Clear()
        fPanelSug.Controls.Clear()
        Try

            ' Separator strip at the top of the pattern list; each pattern below also ends with
            ' its own strip.
            Dim xxpic As New PictureBox
            xxpic.Width = fpanelPat.Width - 20
            xxpic.Height = 20
            xxpic.Image = My.Resources.picNewsSep
            xxpic.SizeMode = PictureBoxSizeMode.StretchImage
            fpanelPat.Controls.Add(xxpic)

            For x = 0 To countmydata - 1
                Dim sort_time As Integer = results("points")(x)("sortTime")

                ' sortTime counts seconds from the Unix epoch, for example 86400 gives the day
                ' after the epoch. ToShortDateString later formats it in the current culture.
                Dim ts As DateTime = New DateTime(1970, 1, 1).AddSeconds(sort_time)
                Dim strPatName As String = "Pattern Name: " & results("points")(x)("patternname")
                Dim strPatType As String = "Pattern Type: " & results("points")(x)("patterntype")
                Dim strProfits As String = "Profit 1: " & results("points")(x)("profit1") & " - Profit 2: " & results("points")(x)("profit2")
                Dim strStartPrice As String = "Start Price: " & results("points")(x)("start_price")
                Dim strStopLoss As String = "Stop Loss: " & results("points")(x)("stoploss")

                Dim lblPatDat As New Label
                Dim lblPatTxt As New Label
                Dim lblPatea As New Label
                Dim lblp1p21 As New Label
                Dim lblsp1 As New Label
                Dim lblsl1 As New Label
                Dim xxpicx As New PictureBox
                lblPatDat.Width = fpanelPat.Width - 20
                lblPatDat.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Bold Or FontStyle.Underline)
                lblPatTxt.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Italic)
                lblPatea.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Italic)
                lblp1p21.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Italic)
                lblsp1.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Italic)
                lblsl1.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Italic)
                xxpicx.Width = fpanelPat.Width - 20
                xxpicx.Height = 20
                xxpicx.Image = My.Resources.picNewsSep
                xxpicx.SizeMode = PictureBoxSizeMode.StretchImage


                lblPatTxt.Width = fpanelPat.Width - 20
                lblPatea.Width = fpanelPat.Width - 20
                lblp1p21.Width = fpanelPat.Width - 20
                lblsp1.Width = fpanelPat.Width - 20
                lblsl1.Width = fpanelPat.Width - 20
                lblPatDat.Text = ts.ToShortDateString
                lblPatTxt.Text = strPatName
                lblPatea.Text = strPatType
                lblp1p21.Text = strProfits
                lblsp1.Text = strStartPrice
                lblsl1.Text = strStopLoss
                ' Adding in this order stacks date, name, type, profits, start price, stop loss
                ' and separator for each pattern in the flow panel.
                fpanelPat.Controls.Add(lblPatDat)
                fpanelPat.Controls.Add(lblPatTxt)
                fpanelPat.Controls.Add(lblPatea)
                fpanelPat.Controls.Add(lblp1p21)
                fpanelPat.Controls.Add(lblsp1)
                fpanelPat.Controls.Add(lblsl1)
                fpanelPat.Controls.Add(xxpicx)
            Next
            Dim xxpicy As New PictureBox
            xxpicy.Width = fpanelPat.Width - 20
            xxpicy.Height = 20
            xxpicy.Image = My.Resources.picNewsSep
            xxpicy.SizeMode = PictureBoxSizeMode.StretchImage


            fPanelSug.Controls.Add(xxpicy)
            Dim tst1 As String = CurlyPost(RestSharp.Method.GET, "https://finnhub.io/api/v1/scan/technical-indicator?symbol=" & currSym & "&resolution=D&token=YOUR_FINNHUB_TOKEN")
            Dim results1 = JsonConvert.DeserializeObject(tst1)

            ' Counts come from technicalAnalysis.count, and the overall signal from
            ' technicalAnalysis.signal.
            Dim sug_buy As String = "Buy: " & results1("technicalAnalysis")("count")("buy")
                Dim sug_neutral As String = "Neutral: " & results1("technicalAnalysis")("count")("neutral")
                Dim sug_sell As String = "Sell: " & results1("technicalAnalysis")("count")("sell")
                Dim sug_signal As String = "Signal: " & results1("technicalAnalysis")("signal")
                Dim sug_trendADX As String = results1("trend")("adx")
                Dim adxrange As String
                ' The string ADX is compared as a number and placed in one of four bands. For
                ' example 30 falls in 25 to 49 and reads "Strong Trend", and 80 reads "Extremely
                ' Strong Trend".
                If sug_trendADX > 0 And sug_trendADX < 25 Then
                adxrange = "ADX: " & sug_trendADX & " - " & "Absent or Weak Trend"
            End If
                If sug_trendADX > 24 And sug_trendADX < 50 Then
                    adxrange = "ADX: " & sug_trendADX & " - " & "Strong Trend"
                End If
                If sug_trendADX > 49 And sug_trendADX < 75 Then
                    adxrange = "ADX: " & sug_trendADX & " - " & "Very Strong Trend"
                End If
                If sug_trendADX > 74 Then
                    adxrange = "ADX: " & sug_trendADX & " - " & "Extremely Strong Trend"
                End If


                Dim sug_TRESIN As String = "Trending: " & results1("trend")("trending")

                Dim lblBuy As New Label
                Dim lblneutral As New Label
                Dim lblsell As New Label
                Dim lblsignal As New Label
                Dim lbladx As New Label
                Dim lbltres As New Label

                lblBuy.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Italic)
                lblneutral.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Italic)
                lblsell.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Italic)
                lblsignal.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Italic)
                lbladx.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Italic)
                lbltres.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Italic)
                lblBuy.Width = fPanelSug.Width - 20
                lblneutral.Width = fPanelSug.Width - 20
                lblsell.Width = fPanelSug.Width - 20
                lblsignal.Width = fPanelSug.Width - 20
                lbladx.Width = fPanelSug.Width - 20
                lbltres.Width = fPanelSug.Width - 20
                lblBuy.Text = sug_buy
                lblneutral.Text = sug_neutral
                lblsell.Text = sug_sell
                lblsignal.Text = sug_signal
                ' Holds whichever band text matched above.
                lbladx.Text = adxrange
                lbltres.Text = sug_TRESIN

                fPanelSug.Controls.Add(lblBuy)
                fPanelSug.Controls.Add(lblneutral)
                fPanelSug.Controls.Add(lblsell)
                fPanelSug.Controls.Add(lblsignal)
                fPanelSug.Controls.Add(lbladx)
                fPanelSug.Controls.Add(lbltres)

            Dim tst12 As String = CurlyPost(RestSharp.Method.GET, "https://finnhub.io/api/v1/scan/support-resistance?symbol=" & currSym & "&resolution=D&token=YOUR_FINNHUB_TOKEN")
            Dim results12 = JsonConvert.DeserializeObject(tst12)

            ' Splitting the whole response on "," gives one piece per level when levels is the
            ' only array, for example three levels give three pieces. The loop then runs x from 0
            ' to 2.
            Dim levelPieces As String() = tst12.Split(",")
            countmydata = levelPieces.Count - 1
            For x = 0 To countmydata
                ' Each level is handed to the candle control together with its position in the
                ' array.
                yctrCandles.AddSupport(x, results12("levels")(x))
            Next

            ' Measured only after both panels are populated, so the heights reflect the new
            ' contents.
            For Each ctl As Object In Me.SplitContainer1.Panel2.Controls
                lstCtrlHeights.Add(ctl.Height)
            Next


        Catch ex As Exception

        End Try

    End Sub
    Private Sub frmTest_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Releases Form1's reference so a new instance can be registered later.
        Form1.frmTechIndicators = Nothing
        Try
            Dim xdx As Integer = 0
            ' Finds the first list item whose ImageIndex is 1, counting the items before it in
            ' xdx.
            For Each xcr As ListViewItem In Form1.lvWindows.Items
                If xcr.ImageIndex = 1 Then Exit For
                xdx += 1
            Next
            ' If no item matches, xdx equals the item count and RemoveAt throws, which the empty
            ' Catch absorbs.
            Form1.lvWindows.Items.RemoveAt(xdx)

        Catch ex As Exception

        End Try



    End Sub
    Private Sub pnlPatterns_Resize(sender As Object, e As EventArgs) Handles pnlPatterns.Resize

    End Sub

    Private Sub pnlSuggest_Resize(sender As Object, e As EventArgs) Handles pnlSuggest.Resize

    End Sub

    Private Sub frmTest_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Restarts the timer stopped in the constructor.
        Form1.tmrStatus.Start()
    End Sub

    Private Sub frmTest_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Refresh repaints Form1 at once, so the wait picture appears before this form finishes
        ' loading.
        Form1.picWait.Visible = True
        Form1.Refresh()
        ' Registered here and cleared in FormClosed.
        Form1.frmTechIndicators = Me
    End Sub

    Private Sub btnHistorical_Click(sender As Object, e As EventArgs) Handles btnHistorical.Click
        ' Delegates to Form1's button, so the historical view runs the same handler as that
        ' button.
        Form1.btnHistoricalIndicators.PerformClick()
    End Sub

End Class
