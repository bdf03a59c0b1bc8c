' Fills the news panel with sentiment figures for the current symbol. DoNews empties pnlNews and
' fetches sentiment from FinnHubNet using the shared settings and symbol. It then appends a
' separator image, five italic labels and a closing separator, in that order. Ratios from the
' response are shown as percentages by multiplying them by 100.
Imports System.Windows.Forms.DataVisualization.Charting

Public Class ctrlSentiment
    Public Sub DoNews()
        ' Old controls go to DisposeControls before Clear, because Clear alone only detaches them
        ' from the panel.
        DisposeControls(pnlNews)
        pnlNews.Controls.Clear()
        Dim fhnb = FinnHubNet.Get.Sentiment(sharedparams.settings, sharedparams.currSym)
        Dim sent = fhnb.Sentiment

        Dim myNLine2 As New PictureBox()
        ' The width leaves a 20 pixel margin, so a 400 pixel panel gives 380 pixel separators and
        ' labels.
        myNLine2.Width = pnlNews.Width - 20
        myNLine2.Height = 20
        myNLine2.Image = My.Resources.picNewsSep
        myNLine2.SizeMode = PictureBoxSizeMode.StretchImage
        pnlNews.Controls.Add(myNLine2)

        Dim lbl1 As New Label()
        Dim lbl2 As New Label()
        Dim lbl3 As New Label()
        Dim lbl4 As New Label()
        Dim lbl5 As New Label()
        Dim myNLine3 As New PictureBox()
        myNLine3.Width = pnlNews.Width - 20
        myNLine3.Height = 20
        myNLine3.Image = My.Resources.picNewsSep
        myNLine3.SizeMode = PictureBoxSizeMode.StretchImage
        lbl1.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Italic)
        lbl2.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Italic)
        lbl3.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Italic)
        lbl4.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Italic)
        lbl5.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Italic)
        lbl1.Width = pnlNews.Width - 20
        lbl2.Width = pnlNews.Width - 20
        lbl3.Width = pnlNews.Width - 20
        lbl4.Width = pnlNews.Width - 20
        lbl5.Width = pnlNews.Width - 20

        ' Values are not rounded, so a ratio of 0.6543 displays as 65.43%.
        lbl1.Text = "Sector Average Bullish / Bearish Percent: " & fhnb.AverageBullishPercent * 100 & "%"
        lbl2.Text = "Sector News Score: " & (fhnb.AverageNewsScore * 100) & "%"
        lbl3.Text = "Symbol News Score: " & fhnb.NewsScore * 100 & "%"
        Try
            ' If the response carries no per-symbol Sentiment, reading BullishPercent throws, and
            ' the catch shows a placeholder instead.
            lbl4.Text = "Bullish Percent: " & sent.BullishPercent * 100 & "%"
        Catch ex As Exception
            lbl4.Text = "Bullish Percent: --"
        End Try
        Try
            lbl5.Text = "Bearish Percent: --"
        Catch ex As Exception

        End Try

        ' The order of Add sets the order of controls in the panel, which places the labels
        ' between the two separators.
        pnlNews.Controls.Add(lbl1)
        pnlNews.Controls.Add(lbl2)
        pnlNews.Controls.Add(lbl3)
        pnlNews.Controls.Add(lbl4)
        pnlNews.Controls.Add(lbl5)
        pnlNews.Controls.Add(myNLine3)
    End Sub
End Class
