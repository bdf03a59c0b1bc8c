''' <summary>
''' A window that shows the indicator charts recorded for one symbol's trades. The caller passes
''' three parallel lists, through the constructor or SetNew: trade dates, "~"-joined trade figures
''' and statuses. These lists fill the period combo box. Choosing a period runs GetHistory, which
''' builds a folder path from the startup path, symbol and date. It then loads five chart images
''' with their captions and lays out pattern and suggestion labels read from patterns.txt. For a
''' closed trade, the switch button's caption decides whether the opening-date or closing-date
''' folder is read. Load sets the shared historyopen flag and FormClosing clears it, while
''' FormClosed removes this window's entry from Form1's window list.
''' </summary>
Public Class frmHistory
    ''' <summary>
    ''' Entry N of lstDates, lstData and lstStatus describes the same trade, and the combo box's
    ''' SelectedIndex is used to read all three, so the lists must stay aligned with the combo box
    ''' items.
    ''' </summary>
    Dim lstDates As List(Of String)
    Dim lstData As List(Of String)
    Dim lstStatus As List(Of String)
    ''' <summary>
    ''' Symbol name, used as a folder segment under images\charts and in the window title.
    ''' </summary>
    Dim yySym As String
    Public Sub New(xxsym As String, xlstdates As List(Of String), xlstdata As List(Of String), xlststatus As List(Of String))

        ' This call is required by the designer.
        InitializeComponent()
        yySym = xxsym
        lstDates = xlstdates
        lstData = xlstdata
        lstStatus = xlststatus

        ' A date holding "~" is a closed trade stored as opening~closing, so "d1~d2" is listed as
        ' "d1 to d2". Any other date is a trade still open, labelled with its status if that is
        ' "Carried Forward". lstStatus needs an entry at each such index.
        Dim I As Integer = 0
        For Each xx In lstDates
            If xx.Contains("~") Then
                Dim s = xx.Replace("~", " to ")
                txtPeriod.Items.Add(s)
            Else
                If lstStatus(I) = "Carried Forward" Then
                    txtPeriod.Items.Add(xx & " -> " & lstStatus(I))
                Else
                    txtPeriod.Items.Add(xx & " -> Open Trade")
                End If
            End If
            I += 1
        Next

    End Sub
    ''' <summary>
    ''' Works in two halves. First it fills the data label and title from the current selection,
    ''' using the lists already held. Then it swaps in the new lists, rebuilds the combo box and
    ''' selects the first entry, which raises SelectedIndexChanged so GetHistory loads from the new
    ''' data. The new date list needs at least one entry for that last step.
    ''' </summary>
    Public Sub SetNew(xxsym As String, xlstdates As List(Of String), xlstdata As List(Of String), xlststatus As List(Of String))
        yySym = xxsym
        Dim Period As String = Nothing
        If txtPeriod.SelectedIndex > -1 Then
            Dim lstvals1 As String() = lstData(txtPeriod.SelectedIndex).Split("~")
            If lstDates(txtPeriod.SelectedIndex).Contains("~") Then
                lblData.Text = "QTY: " & lstvals1(0) & " - Cost: " & lstvals1(1) & " - Sold: " & lstvals1(3) & " - Profit:" & lstvals1(4) & " - Duration: " & lstvals1(5)
                Dim xz As String() = lstDates(txtPeriod.SelectedIndex).Split("~")
                If btnSwitch.Text = "View Closing Trade  >>" Then
                    Period = xz(0)
                Else
                    Period = xz(1)
                End If
                btnSwitch.Enabled = True
            Else
                Period = lstDates(txtPeriod.SelectedIndex)
                btnSwitch.Enabled = False
                lblData.Text = "QTY: " & lstvals1(0) & " - Cost: " & lstvals1(1)
            End If
        End If

        ' With no selection Period stays Nothing, which concatenates as an empty string, so the
        ' path stops at the symbol folder.
        Dim myFolder As String = Application.StartupPath & "\images\charts\" & yySym & "\" & Period

        Me.Text = "Recorded Indicators for: " & yySym & " on " & IO.Path.GetFileName(myFolder)

        lstDates = xlstdates
        lstData = xlstdata
        lstStatus = xlststatus

        Dim I As Integer = 0
        txtPeriod.Items.Clear()
        For Each xx In lstDates
            If xx.Contains("~") Then
                Dim s = xx.Replace("~", " to ")
                txtPeriod.Items.Add(s)
            Else
                If lstStatus(I) = "Carried Forward" Then
                    txtPeriod.Items.Add(xx & " -> " & lstStatus(I))
                Else
                    txtPeriod.Items.Add(xx & " -> Open Trade")
                End If
            End If
            I += 1
        Next
        ' Reset to the opening view before selecting, so the GetHistory call raised by the
        ' selection reads the opening date's folder.
        btnSwitch.Text = "View Closing Trade  >>"
        txtPeriod.SelectedIndex = 0
    End Sub
    Private Sub frmHistory_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Disposing here releases the images of the charts shown.
        If picCandles.Image IsNot Nothing Then picCandles.Image.Dispose()
        If picStoch.Image IsNot Nothing Then picStoch.Image.Dispose()
        If picMACD.Image IsNot Nothing Then picMACD.Image.Dispose()
        If picATR.Image IsNot Nothing Then picATR.Image.Dispose()
        If picRSI.Image IsNot Nothing Then picRSI.Image.Dispose()
        picCandles.Image = Nothing
        picStoch.Image = Nothing
        picMACD.Image = Nothing
        picATR.Image = Nothing
        picRSI.Image = Nothing
        ' Set True in Load and back to False here.
        historyopen = False
    End Sub

    ''' <summary>
    ''' Expanding or collapsing this panel gives pnlSuggest the same state and sets their container
    ''' pnlAI to 252 or 37 pixels. pnlSuggest_ExpandCollapse mirrors this, so the two panels open
    ''' and close together.
    ''' </summary>
    Private Sub pnlPatterns_ExpandCollapse(sender As Object, e As MakarovDev.ExpandCollapsePanel.ExpandCollapseEventArgs) Handles pnlPatterns.ExpandCollapse
        If e.IsExpanded = False Then
            pnlAI.Height = 37
            pnlSuggest.IsExpanded = False
        Else
            pnlAI.Height = 252
            pnlSuggest.IsExpanded = True
        End If
    End Sub

    Private Sub pnlSuggest_ExpandCollapse(sender As Object, e As MakarovDev.ExpandCollapsePanel.ExpandCollapseEventArgs) Handles pnlSuggest.ExpandCollapse
        If e.IsExpanded = False Then
            pnlAI.Height = 37
            pnlPatterns.IsExpanded = False
        Else
            pnlAI.Height = 252
            pnlPatterns.IsExpanded = True
        End If
    End Sub

    ''' <summary>
    ''' Reads the selected trade's figures into the labels, picks the dated folder under
    ''' images\charts\&lt;symbol&gt;, then loads the charts, captions and pattern lists from that
    ''' folder. A missing file falls back to the matching placeholder image or default text. Called
    ''' on every period change and every switch click.
    ''' </summary>
    Public Sub GetHistory()

        If txtPeriod.SelectedIndex = -1 Then Exit Sub
        Dim Period As String

        If txtPeriod.SelectedIndex > -1 Then
            ' Figures are "~"-separated: 0 quantity, 1 cost, 3 sold, 4 profit or loss, 5 duration,
            ' 6 TP/SL, and field 2 is not read. A closed trade needs all seven fields, while an
            ' open trade needs only the first two.
            Dim lstvals1 As String() = lstData(txtPeriod.SelectedIndex).Split("~")
            If lstDates(txtPeriod.SelectedIndex).Contains("~") Then
                lblData.Text = "QTY: " & lstvals1(0) & " - Cost: " & lstvals1(1) & " - Sold: " & lstvals1(3) & " - Profit / Loss: " & lstvals1(4) & " - Duration: " & lstvals1(5)
                ' Percent is measured against the sold price. Cost 80 and sold 100 give 100 - 80 =
                ' 20, shown green; cost 125 and sold 100 give 100 - 125 = -25, shown red.
                Dim result As Double = (100 - ((CDbl(lstvals1(1)) / CDbl(lstvals1(3))) * 100))
                lblTPSL.Text = "TP/SL: " & lstvals1(6) & " - P/L Percent: " & Math.Round(result, 2) & "%"
                If result < 0 Then
                    lblTPSL.ForeColor = Color.Red
                Else
                    lblTPSL.ForeColor = Color.Green
                End If

                Dim xz As String() = lstDates(txtPeriod.SelectedIndex).Split("~")
                ' The button caption holds the state: "View Closing Trade  >>" means the opening
                ' side is on screen, so the opening date xz(0) names the folder; otherwise the
                ' closing date xz(1) does.
                If btnSwitch.Text = "View Closing Trade  >>" Then
                    Period = xz(0)
                Else
                    Period = xz(1)
                End If
                btnSwitch.Enabled = True
            Else
                ' An open trade has only one date and one folder, so there is nothing to switch
                ' to.
                Period = lstDates(txtPeriod.SelectedIndex)
                btnSwitch.Enabled = False
                lblData.Text = "QTY: " & lstvals1(0) & " - Cost: " & lstvals1(1)
            End If
        End If

        Dim myFolder As String = Application.StartupPath & "\images\charts\" & yySym & "\" & Period

        If My.Computer.FileSystem.DirectoryExists(myFolder) Then
            ' First pass loads each chart on its own. Any exception, such as a missing file, swaps
            ' in the matching "nf" placeholder from the charts root.
            Try
                picCandles.Image = LoadChart(myFolder & "\candles.png")

            Catch ex As Exception
                picCandles.Image = LoadChart(Application.StartupPath & "\images\charts\candlesnf.png")
            End Try
            Try
                picStoch.Image = LoadChart(myFolder & "\stoch.png")

            Catch ex As Exception
                picStoch.Image = LoadChart(Application.StartupPath & "\images\charts\stochnf.png")
            End Try
            Try
                picMACD.Image = LoadChart(myFolder & "\macd.png")

            Catch ex As Exception
                picMACD.Image = LoadChart(Application.StartupPath & "\images\charts\macdnf.png")
            End Try
            Try
                picATR.Image = LoadChart(myFolder & "\atr.png")

            Catch ex As Exception
                picATR.Image = LoadChart(Application.StartupPath & "\images\charts\atrnf.png")
            End Try
            Try
                picRSI.Image = LoadChart(myFolder & "\rsi.png")

            Catch ex As Exception
                picRSI.Image = LoadChart(Application.StartupPath & "\images\charts\rsinf.png")
            End Try

            ' Second pass reloads each chart together with its .txt caption. Because both sit in
            ' one Try, a missing caption file also replaces a good chart with the placeholder and
            ' the default caption.
            Try
                picCandles.Image = LoadChart(myFolder & "\candles.png")
                Dim PatternRead As String = My.Computer.FileSystem.ReadAllText(myFolder & "\candles.txt")
                lblCandles.Text = PatternRead
            Catch ex As Exception
                picCandles.Image = LoadChart(Application.StartupPath & "\images\charts\candlesnf.png")
                lblCandles.Text = "Candlstick Chart"
            End Try
            Try
                picStoch.Image = LoadChart(myFolder & "\stoch.png")
                Dim StochsRead As String = My.Computer.FileSystem.ReadAllText(myFolder & "\stoch.txt")
                lblStoch.Text = StochsRead
            Catch ex As Exception
                picStoch.Image = LoadChart(Application.StartupPath & "\images\charts\stochnf.png")
                lblStoch.Text = "Stochastics"
            End Try

            Try
                picMACD.Image = LoadChart(myFolder & "\macd.png")
                Dim MACDRead As String = My.Computer.FileSystem.ReadAllText(myFolder & "\macd.txt")
                lblMACD.Text = MACDRead
            Catch ex As Exception
                picMACD.Image = LoadChart(Application.StartupPath & "\images\charts\macdnf.png")
                lblMACD.Text = "MACD"
            End Try

            Try
                picATR.Image = LoadChart(myFolder & "\atr.png")
                Dim ATRRead As String = My.Computer.FileSystem.ReadAllText(myFolder & "\atr.txt")
                lblATR.Text = ATRRead
            Catch ex As Exception
                picATR.Image = LoadChart(Application.StartupPath & "\images\charts\atrnf.png")
                lblATR.Text = "ATR"
            End Try

            Try
                picRSI.Image = LoadChart(myFolder & "\rsi.png")
                Dim RsiRead As String = My.Computer.FileSystem.ReadAllText(myFolder & "\rsi.txt")
                lblRSI.Text = RsiRead
            Catch ex As Exception
                picRSI.Image = LoadChart(Application.StartupPath & "\images\charts\rsinf.png")
                lblRSI.text = "RSI"
            End Try

            ' Controls.Clear only detaches the old labels and separators, so they are disposed
            ' first.
            DisposeControls(fpanelPat)
            DisposeControls(fPanelSug)
            fpanelPat.Controls.Clear()
            fPanelSug.Controls.Clear()
            Try
                ' Expected format is "trends|suggestions", each half comma-separated. A file
                ' without "|" throws at Lists(1) and goes to the Catch.
                Dim TAAIRead As String = My.Computer.FileSystem.ReadAllText(myFolder & "\patterns.txt")
                Dim Lists As String() = TAAIRead.Split("|")
                Dim ltrends As String() = Lists(0).Split(",")
                Dim lsugs As String() = Lists(1).Split(",")

                Dim cntr As Integer = 0
                For I = 1 To ltrends.Count - 1
                    I -= 1
                    Dim pb As New PictureBox
                    pb.Width = fpanelPat.Width - 30
                    pb.Height = 20
                    pb.Image = My.Resources.picNewsSep
                    pb.SizeMode = PictureBoxSizeMode.StretchImage
                    fpanelPat.Controls.Add(pb)
                    For II = 0 To 5
                        I += 1
                        If II = 0 Then
                            Dim lbl1 As New Label
                            lbl1.Width = fpanelPat.Width - 30
                            lbl1.Font = New Drawing.Font("Microsoft Sans Serif", 12, FontStyle.Bold Or FontStyle.Underline)
                            lbl1.Text = ltrends(I)
                            fpanelPat.Controls.Add(lbl1)
                        Else
                            Dim lbl2 As New Label
                            lbl2.Font = New Drawing.Font("Microsoft Sans Serif", 12, FontStyle.Italic)
                            lbl2.Width = fpanelPat.Width - 30
                            lbl2.Text = ltrends(I)
                            fpanelPat.Controls.Add(lbl2)
                        End If
                    Next
                Next
                cntr = 0
                Dim pb1 As New PictureBox
                pb1.Width = fPanelSug.Width - 30
                pb1.Height = 20
                pb1.Image = My.Resources.picNewsSep
                pb1.SizeMode = PictureBoxSizeMode.StretchImage
                fPanelSug.Controls.Add(pb1)
                ' Element 0 of the suggestions is skipped, the same as for trends. Each later one
                ' becomes an italic label between two separators.
                For Each SG In lsugs
                    If cntr > 0 Then
                        Dim lbl2 As New Label
                        lbl2.Font = New Drawing.Font("Microsoft Sans Serif", 12, FontStyle.Italic)
                        lbl2.Width = fPanelSug.Width - 30
                        lbl2.Text = SG
                        fPanelSug.Controls.Add(lbl2)
                    End If
                    cntr += 1
                Next

                Dim pb2 As New PictureBox
                pb2.Width = fPanelSug.Width - 30
                pb2.Height = 20
                pb2.Image = My.Resources.picNewsSep
                pb2.SizeMode = PictureBoxSizeMode.StretchImage
                fPanelSug.Controls.Add(pb2)
            Catch ex As Exception
                Dim pb1 As New PictureBox
                pb1.Width = fpanelPat.Width - 30
                pb1.Height = 20
                pb1.Image = My.Resources.picNewsSep
                pb1.SizeMode = PictureBoxSizeMode.StretchImage
                fpanelPat.Controls.Add(pb1)
                Dim pbSug As New PictureBox
                pbSug.Width = fpanelPat.Width - 30
                pbSug.Height = 20
                pbSug.Image = My.Resources.picNewsSep
                pbSug.SizeMode = PictureBoxSizeMode.StretchImage
                fPanelSug.Controls.Add(pbSug)

                Dim lbl1 As New Label
                lbl1.Width = fpanelPat.Width - 30
                lbl1.Font = New Drawing.Font("Microsoft Sans Serif", 12, FontStyle.Bold Or FontStyle.Underline)
                lbl1.Text = "No Data Found..."
                fpanelPat.Controls.Add(lbl1)
                Dim lblSug As New Label
                lblSug.Width = fpanelPat.Width - 30
                lblSug.Font = New Drawing.Font("Microsoft Sans Serif", 12, FontStyle.Bold Or FontStyle.Underline)
                lblSug.Text = "No Data Found..."
                fPanelSug.Controls.Add(lblSug)
            End Try

            Me.Text = "Recorded Indicators for: " & yySym & " on " & IO.Path.GetFileName(myFolder)
        Else
            ' No folder for the chosen date means the charts, captions and panels keep what the
            ' previous selection showed.
            MetroSet_UI.Forms.MetroSetMessageBox.Show(Me, "Could not locate historical technical indicators for this Trade", "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        ' The title is set whether or not the folder exists.
        Me.Text = "Recorded Indicators for: " & yySym & " on " & IO.Path.GetFileName(myFolder)
    End Sub

    ''' <summary>
    ''' Image.FromFile hands the path to GDI+ as it is, and Mono's GDI+ does not take "\" as a
    ''' separator: the path is given with the platform's separator. A copy of the image is shown,
    ''' so the chart file is not held open while it is on screen.
    ''' </summary>
    Private Function LoadChart(file As String) As Image
        ' Image.FromFile throws when the file is missing or is not an image. The callers' Catch
        ' blocks rely on that to choose a placeholder.
        Using chart As Image = Image.FromFile(file.Replace("\", IO.Path.DirectorySeparatorChar))
            Return New Bitmap(chart)
        End Using
    End Function

    Private Sub txtPeriod_SelectedIndexChanged(sender As Object, e As EventArgs) Handles txtPeriod.SelectedIndexChanged
        ' A new period always starts on its opening side.
        btnSwitch.Text = "View Closing Trade  >>"
        GetHistory()
    End Sub

    Private Sub frmHistory_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Raises SelectedIndexChanged and so the first GetHistory. The combo box needs at least
        ' one item here.
        txtPeriod.SelectedIndex = 0
        historyopen = True
    End Sub

    Private Sub btnSwitch_Click(sender As Object, e As EventArgs) Handles btnSwitch.Click
        ' Flip the caption first, because GetHistory reads it to choose the opening or closing
        ' folder.
        If btnSwitch.Text = "View Closing Trade  >>" Then
            btnSwitch.Text = "<<  View Opening Trade"
            GetHistory()
        Else
            btnSwitch.Text = "View Closing Trade  >>"
            GetHistory()
        End If
    End Sub

    ''' <summary>
    ''' Clears Form1's reference to this window and removes its entry from Form1's window list.
    ''' </summary>
    Private Sub frmHistory_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Form1.frmHistorical = Nothing
        Dim I As Integer = 0
        For Each lv As ListViewItem In Form1.lvWindows.Items
            If lv.ImageIndex = 2 Then Exit For
            I += 1
        Next
        Form1.lvWindows.Items.RemoveAt(I)
    End Sub
End Class
