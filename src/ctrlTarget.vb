''' <summary>
''' Rebuilds pnlNews with analyst price-target data for the current symbol. DoNews first disposes
''' and then clears the panel's existing controls, so repeated calls leave nothing behind. It then
''' fetches the target data for sharedparams.currSym through FinnHubNet, using
''' sharedparams.settings. Next it adds, in order: a separator image, a bold underlined "Updated"
''' label, italic labels for the high, low, mean and median targets, an empty spacer label, and a
''' closing separator. Each control is sized to the panel width minus 20, which leaves a margin. The
''' fetched values are joined into the label text as they are. Because controls are created here,
''' DoNews must run on the UI thread.
''' </summary>
Public Class ctrlTarget
    Sub DoNews()
        DisposeControls(pnlNews)
        pnlNews.Controls.Clear()
        Dim targets = FinnHubNet.Get.Target(sharedparams.settings, sharedparams.currSym)
        Dim pbsep As New PictureBox
        pbsep.Width = pnlNews.Width - 20
        pbsep.Height = 20
        pbsep.Image = My.Resources.picNewsSep
        pbsep.SizeMode = PictureBoxSizeMode.StretchImage
        pnlNews.Controls.Add(pbsep)
        Dim lblUpdated As New Label
        Dim lblHigh As New Label
        Dim lblLow As New Label
        Dim lblMean As New Label
        Dim lblMedian As New Label
        Dim lblSpacer As New Label
        Dim pbsep2 As New PictureBox
        lblUpdated.Width = pnlNews.Width - 20
        lblUpdated.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Bold Or FontStyle.Underline)
        pbsep2.Width = pnlNews.Width - 20
        pbsep2.Height = 20
        pbsep2.Image = My.Resources.picNewsSep
        pbsep2.SizeMode = PictureBoxSizeMode.StretchImage
        lblHigh.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Italic)
        lblLow.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Italic)
        lblMean.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Italic)
        lblMedian.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Italic)
        lblSpacer.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Italic)

        lblHigh.Width = pnlNews.Width - 20
        lblLow.Width = pnlNews.Width - 20
        lblMean.Width = pnlNews.Width - 20
        lblMedian.Width = pnlNews.Width - 20
        lblSpacer.Width = pnlNews.Width - 20

        lblUpdated.Text = "Updated: " & targets.lastUpdated
        lblHigh.Text = "High: " & targets.targetHigh
        lblLow.Text = "Low: " & targets.targetLow
        lblMean.Text = "Mean: " & targets.targetMean
        lblMedian.Text = "Median: " & targets.targetMedian


        pnlNews.Controls.Add(lblUpdated)
        pnlNews.Controls.Add(lblHigh)
        pnlNews.Controls.Add(lblLow)
        pnlNews.Controls.Add(lblMean)
        pnlNews.Controls.Add(lblMedian)
        pnlNews.Controls.Add(lblSpacer)
        pnlNews.Controls.Add(pbsep2)

    End Sub
End Class
