' Runs the live-data side of the main form. Toggling the fundamentals button builds or tears down
' six collapsible panels in the lower pane of SplitContainer1, and each panel hosts a data control
' that loads itself through DoNews. A shared Resize handler saves each panel's expanded state and
' restacks the panels from lstCtrlHeights, which the toggle must fill in Controls order first.
' Other handlers poll market status, open the bell countdown, size a position with target and stop
' levels for the selected watchlist or portfolio row, and build the technical indicator window
' with its five aligned charts.
Imports MetroSet_UI.Forms
Imports System.Windows.Forms.DataVisualization.Charting
Imports MakarovDev.ExpandCollapsePanel

Partial Public Class Form1

    ''' <summary>
    ''' Checking the button shows the lower pane and rebuilds every panel from scratch; unchecking
    ''' disposes the hosted controls and clears their fields so the next check starts fresh.
    ''' </summary>
    Private Sub btnFundamental_Click(sender As Object, e As EventArgs) Handles btnFundamental.Click
        SplitContainer1.Panel2Collapsed = Not btnFundamental.Checked
        SwitchPauseNews.Visible = btnFundamental.Checked
        lblPauseNews.Visible = btnFundamental.Checked
        If btnFundamental.Checked Then
            ' On failure the toggle is undone by hand; setting Checked here does not re-enter this
            ' handler, because it listens to Click only.
            If Not CheckForInternetConnection() Then
                MetroSetMessageBox.Show(Me, "Could not connect to online data...", "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Error)
                boolNews = False
                btnFundamental.Checked = False
                SplitContainer1.Panel2Collapsed = True
                Exit Sub
            End If
            'MARKET INFORMATION/DATA
            lstCtrlHeights = New List(Of Integer)
            ' The panels are rebuilt on every check, so Panel2 and the height list start empty.
            ' Mono lays Panel2 out after each removal, which resizes the remaining panels while the
            ' height list is empty; the layout waits until all are gone.
            SplitContainer1.Panel2.SuspendLayout()
            DisposeControls(SplitContainer1.Panel2)
            SplitContainer1.Panel2.Controls.Clear()
            SplitContainer1.Panel2.ResumeLayout()
            panelTicker = New ExpandCollapsePanel
            panelCoNews = New ExpandCollapsePanel
            panelGenNews = New ExpandCollapsePanel
            panelRecommend = New ExpandCollapsePanel
            panelSentiment = New ExpandCollapsePanel
            panelTarget = New ExpandCollapsePanel
            panelTicker.Text = "Bell Countdown"
            panelCoNews.Text = "Live News"
            panelGenNews.Text = "Current Market News"
            panelRecommend.Text = "Recommendation"
            panelSentiment.Text = "Sentiment"
            panelTarget.Text = "Target"
            panelTicker.Width = SplitContainer1.Panel2.Width - 13
            panelCoNews.Width = SplitContainer1.Panel2.Width - 13
            panelGenNews.Width = SplitContainer1.Panel2.Width - 13
            panelRecommend.Width = SplitContainer1.Panel2.Width - 13
            panelSentiment.Width = SplitContainer1.Panel2.Width - 13
            panelTarget.Width = SplitContainer1.Panel2.Width - 13
            panelTicker.Height = 120
            panelCoNews.Height = 450
            panelGenNews.Height = 450
            panelRecommend.Height = 250
            panelSentiment.Height = 220
            panelTarget.Height = 250

            ' Panels are stacked with a 5 pixel gap: Ticker at 0, CoNews at 125 (120+5), GenNews
            ' at 580, Recommend at 1035, Sentiment at 1290 and Target at 1515.
            panelCoNews.Top += 125
            panelGenNews.Top += panelTicker.Height + 5 + panelCoNews.Height + 5
            panelRecommend.Top += panelTicker.Height + 5 + panelCoNews.Height + 5 + panelGenNews.Height + 5
            panelSentiment.Top += panelTicker.Height + 5 + panelCoNews.Height + 5 + panelGenNews.Height + 5 + panelRecommend.Height + 5
            panelTarget.Top += panelTicker.Height + 5 + panelCoNews.Height + 5 + panelGenNews.Height + 5 + panelRecommend.Height + 5 + panelSentiment.Height + 5

            panelTicker.UseAnimation = False
            panelCoNews.UseAnimation = False
            panelGenNews.UseAnimation = False
            panelRecommend.UseAnimation = False
            panelSentiment.UseAnimation = False
            panelTarget.UseAnimation = False

            ' The handlers are attached after the sizes are set, so the initial sizing raises no
            ' Resize into an empty height list.
            AddHandler panelTicker.Resize, AddressOf ExpandCollapsePanel_Resize
            AddHandler panelCoNews.Resize, AddressOf ExpandCollapsePanel_Resize
            AddHandler panelGenNews.Resize, AddressOf ExpandCollapsePanel_Resize
            AddHandler panelRecommend.Resize, AddressOf ExpandCollapsePanel_Resize
            AddHandler panelSentiment.Resize, AddressOf ExpandCollapsePanel_Resize
            AddHandler panelTarget.Resize, AddressOf ExpandCollapsePanel_Resize

            panelTicker.ButtonSize = ExpandCollapseButton.ExpandButtonSize.Small
            panelCoNews.ButtonSize = ExpandCollapseButton.ExpandButtonSize.Small
            panelGenNews.ButtonSize = ExpandCollapseButton.ExpandButtonSize.Small
            panelRecommend.ButtonSize = ExpandCollapseButton.ExpandButtonSize.Small
            panelSentiment.ButtonSize = ExpandCollapseButton.ExpandButtonSize.Small
            panelTarget.ButtonSize = ExpandCollapseButton.ExpandButtonSize.Small

            ' Add order fixes the Controls order, which must match the indices 0 to 5 that
            ' ExpandCollapsePanel_Resize assigns by title.
            SplitContainer1.Panel2.Controls.Add(panelTicker)
            SplitContainer1.Panel2.Controls.Add(panelCoNews)
            SplitContainer1.Panel2.Controls.Add(panelGenNews)
            SplitContainer1.Panel2.Controls.Add(panelRecommend)
            SplitContainer1.Panel2.Controls.Add(panelSentiment)
            SplitContainer1.Panel2.Controls.Add(panelTarget)

            ' The first 40 pixels of each panel are left to its header and button, so a hosted
            ' control is 45 pixels shorter than its panel, for example 75 in the 120 pixel ticker.
            Dim intOffset As Integer = 40

            ' The field is Nothing on every check after an uncheck, so this branch builds the
            ' control. If it is still set, the existing control is not moved into the new panel,
            ' and the pane is only shown again.
            If ctrlxBell Is Nothing Then
                ctrlxBell = New ctrlBell
                panelTicker.Controls.Add(ctrlxBell)
                ctrlxBell.Width = panelTicker.Width - 5
                ctrlxBell.Height = panelTicker.Height - intOffset - 5
                ctrlxBell.Top += intOffset
                ctrlxBell.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
            Else
                SplitContainer1.Panel2Collapsed = False
            End If

            If ctrlxCompanyNews Is Nothing Then
                ctrlxCompanyNews = New ctrlNews
                panelCoNews.Controls.Add(ctrlxCompanyNews)
                ctrlxCompanyNews.Width = panelCoNews.Width - 5
                ctrlxCompanyNews.Height = panelCoNews.Height - intOffset - 5
                ctrlxCompanyNews.Top += intOffset
                ctrlxCompanyNews.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
                ctrlxCompanyNews.DoNews()
                ' The symbol is appended to the title, which is why the Resize handler matches
                ' this panel with Contains rather than equality.
                panelCoNews.Text = "Live News - " & currSym
            Else
                SplitContainer1.Panel2Collapsed = False
            End If
            If ctrlxGenNews Is Nothing Then
                ctrlxGenNews = New ctrlGenNews
                panelGenNews.Controls.Add(ctrlxGenNews)
                ctrlxGenNews.Width = panelGenNews.Width - 5
                ctrlxGenNews.Height = panelGenNews.Height - intOffset - 5
                ctrlxGenNews.Top += intOffset
                ctrlxGenNews.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
                ctrlxGenNews.DoNews()
                panelGenNews.Text = "Current Market News"
            Else
                SplitContainer1.Panel2Collapsed = False
            End If
            If ctrlxRecommend Is Nothing Then
                ctrlxRecommend = New ctrlRecommend
                panelRecommend.Controls.Add(ctrlxRecommend)
                ctrlxRecommend.Width = panelRecommend.Width - 5
                ctrlxRecommend.Height = panelRecommend.Height - intOffset - 5
                ctrlxRecommend.Top += intOffset
                ctrlxRecommend.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
                ctrlxRecommend.DoNews()
                panelRecommend.Text = "Recommendation"
            Else
                SplitContainer1.Panel2Collapsed = False
            End If
            If ctrlxSentiment Is Nothing Then
                ctrlxSentiment = New ctrlSentiment
                panelSentiment.Controls.Add(ctrlxSentiment)
                ctrlxSentiment.Width = panelSentiment.Width - 5
                ctrlxSentiment.Height = panelSentiment.Height - intOffset - 5
                ctrlxSentiment.Top += intOffset
                ctrlxSentiment.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
                ctrlxSentiment.DoNews()
                ctrlxSentiment.Text = "Recommendation"
            Else
                SplitContainer1.Panel2Collapsed = False
            End If
            If ctrlxTarget Is Nothing Then
                ctrlxTarget = New ctrlTarget
                panelTarget.Controls.Add(ctrlxTarget)
                ctrlxTarget.Width = panelTarget.Width - 5
                ctrlxTarget.Height = panelTarget.Height - intOffset - 5
                ctrlxTarget.Top += intOffset
                ctrlxTarget.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
                ctrlxTarget.DoNews()
                ctrlxTarget.Text = "Target"
            Else
                SplitContainer1.Panel2Collapsed = False
            End If

            ' The list is filled before the expanded states are restored below, so any Resize
            ' raised by that restore finds an entry at every index.
            For Each x In SplitContainer1.Panel2.Controls
                lstCtrlHeights.Add(x.Height)
                DirectCast(x, ExpandCollapsePanel).Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
            Next

            ' The last saved expanded or collapsed state of each panel is reapplied from the user
            ' settings.
            panelTicker.IsExpanded = My.Settings.statBell
            panelCoNews.IsExpanded = My.Settings.statCoNews
            panelGenNews.IsExpanded = My.Settings.statGenNews
            panelRecommend.IsExpanded = My.Settings.statRecomm
            panelSentiment.IsExpanded = My.Settings.statSentiment
            panelTarget.IsExpanded = My.Settings.statTarget

            ' A new countdown window opens on every successful check.
            Dim dlg As New frmBellVounter()
            dlg.Show()
        Else
            ' Dropping the references makes the next check create new controls and call DoNews
            ' again; the dropped controls are disposed, which stops their timers.
            For Each panel As Control In SplitContainer1.Panel2.Controls
                DisposeControls(panel)
            Next
            ' The fields are detached from their panels before being cleared, so that none of them
            ' still refers to a control inside the old panels.
            panelTicker.Controls.Remove(ctrlxBell)
            panelCoNews.Controls.Remove(ctrlxCompanyNews)
            panelGenNews.Controls.Remove(ctrlxGenNews)
            panelRecommend.Controls.Remove(ctrlxRecommend)
            panelSentiment.Controls.Remove(ctrlxSentiment)
            panelTarget.Controls.Remove(ctrlxTarget)

            ctrlxBell = Nothing
            ctrlxCompanyNews = Nothing
            ctrlxGenNews = Nothing
            ctrlxRecommend = Nothing
            ctrlxSentiment = Nothing
            ctrlxTarget = Nothing
            SplitContainer1.Panel2Collapsed = True
            boolNews = False
        End If
    End Sub

    ''' <summary>
    ''' The panel is identified by its title, and its expanded state is written to settings and
    ''' saved on every resize. The panel's new height is recorded, and then all panels are restacked
    ''' top to bottom.
    ''' </summary>
    Private Sub ExpandCollapsePanel_Resize(sender As Object, e As EventArgs)
        Dim ePanel As ExpandCollapsePanel = DirectCast(sender, ExpandCollapsePanel)
        ' A title that matches none of the checks leaves mPanel at 0, so the height is recorded
        ' under the ticker's slot.
        Dim mPanel As Integer
        If ePanel.Text = "Bell Countdown" Then
            mPanel = 0
            My.Settings.statBell = ePanel.IsExpanded
        End If
        ' Contains is used because the title carries the current symbol, as in "Live News - X".
        If ePanel.Text.Contains("Live News") Then
            mPanel = 1
            My.Settings.statCoNews = ePanel.IsExpanded
        End If
        If ePanel.Text = "Current Market News" Then
            mPanel = 2
            My.Settings.statGenNews = ePanel.IsExpanded
        End If
        If ePanel.Text = "Recommendation" Then
            mPanel = 3
            My.Settings.statRecomm = ePanel.IsExpanded
        End If
        If ePanel.Text = "Sentiment" Then
            mPanel = 4
            My.Settings.statSentiment = ePanel.IsExpanded
        End If
        If ePanel.Text = "Target" Then
            mPanel = 5
            My.Settings.statTarget = ePanel.IsExpanded
        End If
        My.Settings.Save()

        ' The restack uses no gap. For example, if CoNews shrinks to 40, GenNews moves to 120 + 40
        ' = 160 and each later panel follows at the sum of the heights above it.
        lstCtrlHeights(mPanel) = ePanel.Height
        Dim i As Integer
        Dim visibTop As Integer = 0
        ' The controls are late-bound Objects, and the running index assumes that Controls order
        ' matches the order lstCtrlHeights was filled.
        For Each c In SplitContainer1.Panel2.Controls
            c.top = visibTop
            visibTop += lstCtrlHeights(i)
            i += 1
        Next
    End Sub

    Private Sub tmrStatus_Tick(sender As Object, e As EventArgs) Handles tmrStatus.Tick
        GetMarketStatus()
    End Sub

    ''' <summary>
    ''' A manual refresh stops the timer, so polling stays off after this until tmrStatus is started
    ''' again.
    ''' </summary>
    Private Sub btnMStatus_Click(sender As Object, e As EventArgs)
        tmrStatus.Stop()
        GetMarketStatus()
    End Sub

    Private Sub btnNews_Click(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Each click opens a further countdown window.
    ''' </summary>
    Private Sub btnCountDown_Click(sender As Object, e As EventArgs)
        Dim dlg As New frmBellVounter()
        dlg.Show()
    End Sub

    Private Sub btnMStatusv2_Click(sender As Object, e As EventArgs) Handles btnMStatusv2.Click
        tmrStatus.Stop()
        GetMarketStatus()
    End Sub

    ''' <summary>
    ''' For the watchlist, a quantity is derived from settings and the result is only shown. For the
    ''' portfolio, the target and stop are written into column 13 of the selected row, or offered
    ''' for editing if they are already there.
    ''' </summary>
    Private Sub btnPL_Click(sender As Object, e As EventArgs) Handles btnPL.Click
        Dim match As sharedparams.StockItem
        Dim price As Double
        Dim qty As Integer
        Dim sl As Double  'stop loss
        Dim tp As Double
        If activeTab = "Watchlist" Then
            ' Only rows after the first are used, both here and for the portfolio.
            If activeRow > 1 Then
                match = sharedparams.lstStocks.Find(Function(x) x.xSymbol = currSym)
                With match
                    price = .xLastSale
                End With
                ' The budget is InvestR percent of TotalAssetVals, capped by TotalAvailable. For
                ' example, 10% of 10000 is 1000, which is capped to 800 available; at a price of
                ' 30 that gives Floor(26.67) = 26.
                If My.Settings.TotalAssetVals * (My.Settings.InvestR / 100) > My.Settings.TotalAvailable Then
                    qty = Math.Floor(My.Settings.TotalAvailable / price)
                Else
                    qty = Math.Floor(My.Settings.TotalAssetVals * (My.Settings.InvestR / 100) / price)
                End If
                ' The stop sits maxLoss/qty below the price. For example, a CashVal of 5000 with
                ' LowWarn 2 gives 100, and 100/26 is about 3.85, so the stop is 26.15 at a price
                ' of 30. HiWarn 4 gives a target of 30 + 200/26, about 37.69. A quantity of 0
                ' makes both distances infinite.
                Dim maxLoss As Double = Math.Abs(My.Settings.CashVal * (My.Settings.LowWarn / 100))
                sl = price - (maxLoss / qty)
                Dim maxGain As Double = Math.Abs(My.Settings.CashVal * (My.Settings.HiWarn / 100))
                tp = (maxGain / qty) + price
                MetroSetMessageBox.Show(Me, "Quantity:        " & qty & vbCrLf & "Target Price: " & Math.Round(tp, 2) & vbCrLf & "Stop Loss:     " & Math.Round(sl, 2), "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            If activeRowportfolio > 1 Then
                ' The workbook lock is held for every cell read and write, and Finally releases it
                ' even if parsing or the dialog throws.
                wbPortfolio.GetLock()
                Try
                    Dim cell = wbPortfolio.ActiveWorkbook.Worksheets(My.Settings.PortfolioName).Cells
                    ' Column 6 holds the price and column 5 the units; both are read as cell text
                    ' and converted implicitly to numbers.
                    price = cell(activeRowportfolio, 6).Text
                    qty = cell(activeRowportfolio, 5).Text
                    Dim maxLoss As Double = Math.Abs(My.Settings.CashVal * (My.Settings.LowWarn / 100))
                    sl = price - (maxLoss / qty)
                    Dim maxGain As Double = Math.Abs(My.Settings.CashVal * (My.Settings.HiWarn / 100))
                    tp = (maxGain / qty) + price

                    ' The note looks like "text - TP: x | SL: y". The split on "- TP:" keeps a dash
                    ' in the text or a negative level out of the pieces.
                    If cell(activeRowportfolio, 13).Text.Contains("|") Then
                        'exists! update
                        Dim vals() As String = cell(activeRowportfolio, 13).Text.Split({"- TP:"}, StringSplitOptions.None)
                        ' vals(0) keeps the note text with its trailing space, and vals(1) is " x
                        ' | SL: y". Spaces and labels are stripped before conversion, so " 37.69 |
                        ' SL: 26.15" yields 37.69 and 26.15. When no levels exist yet, the note
                        ' instead gets " - TP: tp | SL: sl" appended, in the same format this
                        ' parse reads.
                        Dim tpsl() As String = vals(1).Split("|"c)
                        Dim tpVal As String = tpsl(0).Replace(" ", "").Replace("TP:", "")
                        Dim slVal As String = tpsl(1).Replace(" ", "").Replace("SL:", "")
                        Dim pTP As Double = Math.Round(CDbl(tpVal), 2)
                        Dim pSL As Double = Math.Round(CDbl(slVal), 2)
                        Dim pCPrice As Double = cell(activeRowportfolio, 6).Text
                        Dim pNoUnits As Double = cell(activeRowportfolio, 5).Text
                        ' The dialog is modal, so TPSLUpdate, newTP and newSL are read only after
                        ' it closes.
                        Dim dlg As New frmTPAL(pTP, pSL, pCPrice, pNoUnits)
                        dlg.ShowDialog()
                        If TPSLUpdate Then
                            ' Only the part after "- TP:" is rebuilt; the original note text is
                            ' kept unchanged.
                            cell(activeRowportfolio, 13).Value = vals(0) & "- TP: " & newTP & " | SL: " & newSL
                        End If
                    Else
                        'add initial value
                        cell(activeRowportfolio, 13).Value = cell(activeRowportfolio, 13).Text & " - TP: " & Math.Round(tp, 2) & " | SL: " & Math.Round(sl, 2)
                    End If
                Finally
                    wbPortfolio.ReleaseLock()
                End Try
            Else
                Exit Sub
            End If
        End If
    End Sub

    Private Sub btnCurrentIndicators_Click(sender As Object, e As EventArgs) Handles btnCurrentIndicators.Click
        DoIndicators()
    End Sub

    ''' <summary>
    ''' Builds the five charts into the indicator window, creating that window and its taskbar entry
    ''' on the first call and clearing the old charts on later calls.
    ''' </summary>
    Public Sub DoIndicators()
        ' At least 180 candles are needed before any chart is built.
        If 180 > lstCandles.Count Then
            MetroSetMessageBox.Show(Me, "Not enough historical data to create technical charts at this stage.", "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If frmTechIndicators Is Nothing Then
            ' The wait image is shown and the form repainted before the slow chart construction
            ' starts, so the image appears on screen.
            picWait.Visible = True
            Me.Refresh()
            frmTechIndicators = New frmTest(False)
            ' The list item with image 1 registers the new window in lvWindows once, when the
            ' window is first created.
            lvFrmTechIndicators = New ListViewItem()
            lvFrmTechIndicators.ImageIndex = 1
            lvFrmTechIndicators.ToolTipText = "Technical Indicators"
            lvWindows.Items.Add(lvFrmTechIndicators)
        Else
            ' The old charts are disposed before being removed, so repeated calls do not pile them
            ' up.
            DisposeControls(frmTechIndicators.pnlLayout)
            frmTechIndicators.pnlLayout.Controls.Clear()
            frmTechIndicators.BringToFront()
        End If
        ' The charts are added in a fixed order: candles, then stochastic, MACD, ATR and RSI, each
        ' generated after it is added to the layout.
        xCandles = New ctrlCandles()
        frmTechIndicators.pnlLayout.Controls.Add(xCandles)
        xCandles.GenChart()

        xStoch = New ctrlStoch
        frmTechIndicators.pnlLayout.Controls.Add(xStoch)
        xStoch.GenChart(Color.Blue, Color.Red)

        xMACD = New ctrlMACD
        frmTechIndicators.pnlLayout.Controls.Add(xMACD)
        xMACD.GenChart(Color.Blue, Color.Red)

        xATR = New ctrlATR
        frmTechIndicators.pnlLayout.Controls.Add(xATR)
        xATR.GenChart(Color.Red)

        xRSI = New ctrlRSI
        frmTechIndicators.pnlLayout.Controls.Add(xRSI)
        xRSI.GenChart(Color.Red)

        ' Aligning each indicator's chart area with the candle area lines up their plot areas
        ' under the price chart.
        xStoch.Chart1.ChartAreas(0).AlignWithChartArea = xCandles.Chart1.ChartAreas(0).Name
        xMACD.Chart1.ChartAreas(0).AlignWithChartArea = xCandles.Chart1.ChartAreas(0).Name
        xATR.Chart1.ChartAreas(0).AlignWithChartArea = xCandles.Chart1.ChartAreas(0).Name
        xRSI.Chart1.ChartAreas(0).AlignWithChartArea = xCandles.Chart1.ChartAreas(0).Name

        ' The pattern check runs on the finished candle chart, before the images are saved.
        frmTechIndicators.doPatternsCheck(xCandles)
        ' Each PNG overwrites the previous file of the same name under images\charts in the
        ' startup folder.
        xCandles.Chart1.SaveImage(Application.StartupPath & "\images\charts\candles.png", ChartImageFormat.Png)
        xMACD.Chart1.SaveImage(Application.StartupPath & "\images\charts\macd.png", ChartImageFormat.Png)
        xStoch.Chart1.SaveImage(Application.StartupPath & "\images\charts\stoch.png", ChartImageFormat.Png)
        xATR.Chart1.SaveImage(Application.StartupPath & "\images\charts\atr.png", ChartImageFormat.Png)
        xRSI.Chart1.SaveImage(Application.StartupPath & "\images\charts\rsi.png", ChartImageFormat.Png)
        frmTechIndicators.Text = "Technical Indicators - " & currSym
        frmTechIndicators.Show()
        frmTechIndicators.Refresh()
    End Sub

End Class
