''' <summary>
''' Shows analyst recommendation counts for the current symbol in pnlNews. DoNews empties the panel,
''' fetches the recommendations through FinnHubNet and adds a separator, a period heading, five
''' count labels and a closing separator. Only the first record of the result is shown.
''' </summary>
Public Class ctrlRecommend

    Public Sub DoNews()

        ' DisposeControls runs before Clear, so each call starts from an empty panel.
        DisposeControls(pnlNews)
        pnlNews.Controls.Clear()

        ' An empty list (no analysts for the symbol) leaves the labels blank.
        Dim newsData As List(Of FinnHubNet.Recommendation) = FinnHubNet.Get.Recommendations(settings, currSym)

        Dim pic As New PictureBox

        pic.Width = pnlNews.Width - 20
        pic.Height = 20
        pic.Image = My.Resources.picNewsSep
        pic.SizeMode = PictureBoxSizeMode.StretchImage

        pnlNews.Controls.Add(pic)

        Dim lblPeriod As New Label
        Dim lblStrongBuy As New Label
        Dim lblBuy As New Label
        Dim lblHold As New Label
        Dim lblSell As New Label
        Dim lblStrongSell As New Label
        Dim pic2 As New PictureBox

        pic2.Width = pnlNews.Width - 20
        pic2.Height = 20
        pic2.Image = My.Resources.picNewsSep
        pic2.SizeMode = PictureBoxSizeMode.StretchImage

        ' Each row is 20 pixels narrower than the panel, the same as the separators.
        lblPeriod.Width = pnlNews.Width - 20
        lblPeriod.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Bold Or FontStyle.Underline)
        lblStrongBuy.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Italic)
        lblBuy.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Italic)
        lblHold.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Italic)
        lblSell.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Italic)
        lblStrongSell.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Italic)

        lblStrongBuy.Width = pnlNews.Width - 20
        lblBuy.Width = pnlNews.Width - 20
        lblHold.Width = pnlNews.Width - 20
        lblSell.Width = pnlNews.Width - 20
        lblStrongSell.Width = pnlNews.Width - 20

        ' The guard stops an empty list from being indexed. Otherwise only entry 0 is read, and
        ' later entries are ignored.
        If newsData.Count > 0 Then
            lblPeriod.Text = newsData(0).period
            lblStrongBuy.Text = "Strong Buy: " & newsData(0).strongBuy
            lblBuy.Text = "Buy: " & newsData(0).buy
            lblHold.Text = "Hold: " & newsData(0).hold
            lblSell.Text = "Sell: " & newsData(0).sell
            lblStrongSell.Text = "Strong Sell: " & newsData(0).strongSell
        End If

        ' The labels are added in this order whether they were filled or not, so the panel always
        ' gets the same eight controls.
        pnlNews.Controls.Add(lblPeriod)
        pnlNews.Controls.Add(lblStrongBuy)
        pnlNews.Controls.Add(lblBuy)
        pnlNews.Controls.Add(lblHold)
        pnlNews.Controls.Add(lblSell)
        pnlNews.Controls.Add(lblStrongSell)

        pnlNews.Controls.Add(pic2)

    End Sub
End Class
