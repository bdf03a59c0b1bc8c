' Shows a list of general news items in a panel and reloads it on a timer countdown. DoNews stops
' the timer, fetches the "general" news list, and rebuilds pnlNews with a leading separator
' followed by a title, summary, link and separator for each item. It then restarts the timer.
' tmrNews_Tick counts ticks in tmrNewsI and calls DoNews on the 61st. The renew button's caption
' doubles as the pause flag.
Imports FinnHubNet
Imports SpreadsheetGear
Imports System.Data.OleDb

Public Class ctrlGenNews
    ''' <summary>
    ''' Ticks counted since the last reload; DoNews, the 61st tick and pausing all reset it to 0.
    ''' </summary>
    Dim tmrNewsI As Integer

    Public Sub DoNews()
        tmrNews.Stop()
        tmrNewsI = 0
        btnRenew.Text = "Renewing..."
        ' The symbol lookup only sets the form caption; the news request below is not filtered by
        ' symbol.
        Dim curStock As sharedparams.StockItem = lstStocks.Find(Function(x) x.xSymbol = currSym)

        Me.Text = "Fundamental Live News Updates - " & curStock.xName & " (" & curStock.xSymbol & ")"
        DisposeControls(pnlNews)
        pnlNews.Controls.Clear()

        Dim lstNews As List(Of News) = [Get].News(settings, "general")
        Dim i As Integer = 0
        Dim picSep As New PictureBox
        picSep.Width = pnlNews.Width - 20
        picSep.Height = 20
        picSep.Image = My.Resources.picNewsSep
        picSep.SizeMode = PictureBoxSizeMode.StretchImage
        pnlNews.Controls.Add(picSep)
        For Each cItem As News In lstNews
            Dim lblTitle As New Label

            Dim lblPara As New Label
            Dim lblLink As New LinkLabel

            Dim picSep2 As New PictureBox
            picSep2.Width = pnlNews.Width - 20
            picSep2.Height = 20
            picSep2.Image = My.Resources.picNewsSep
            picSep2.SizeMode = PictureBoxSizeMode.StretchImage

            lblTitle.Width = pnlNews.Width - 20
            lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline)
            lblPara.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Italic)
            lblPara.Width = pnlNews.Width - 20
            lblPara.Height = 50
            lblLink.AutoSize = True

            ' The two longer sequences must be replaced before "â€", because "â€" is their prefix
            ' and replacing it first would leave their last character behind.
            lblTitle.Text = cItem.Headline.Replace("â€™", "'")
            lblTitle.Text = lblTitle.Text.Replace("â€˜", "'")
            lblTitle.Text = lblTitle.Text.Replace("â€", "-")
            lblLink.Text = cItem.Url
            lblPara.Text = cItem.Summary
            lblPara.Text = lblPara.Text.Replace("â€™", "'")
            lblPara.Text = lblPara.Text.Replace("â€˜", "'")
            lblPara.Text = lblPara.Text.Replace("â€", "-")

            AddHandler lblLink.LinkClicked, AddressOf GoUri

            pnlNews.Controls.Add(lblTitle)
            pnlNews.Controls.Add(lblPara)
            pnlNews.Controls.Add(lblLink)
            pnlNews.Controls.Add(picSep2)

            ' The count rises after an item is added and the loop exits at 11, so at most 11 items
            ' are shown.
            i = i + 1
            If i > 10 Then
                Exit For
            End If
        Next

        btnRenew.Text = "Renewed (Click to Pause)"
        tmrNews.Start()
    End Sub
    Public Sub GoUri(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        Dim target As Uri = Nothing
        ' Only an absolute http or https URL taken from the clicked label's text is opened;
        ' anything else is ignored.
        If Uri.TryCreate(CStr(sender.Text), UriKind.Absolute, target) AndAlso
            (target.Scheme = Uri.UriSchemeHttp OrElse target.Scheme = Uri.UriSchemeHttps) Then
            Process.Start(target.AbsoluteUri)
        End If
    End Sub

    Private Sub tmrNews_Tick(sender As Object, e As EventArgs) Handles tmrNews.Tick
        ' The countdown runs from 60 at tmrNewsI = 0 down to 0 at tmrNewsI = 60, and the increment
        ' to 61 then triggers a reload.
        btnRenew.Text = "Renewing in: " & CStr(60 - tmrNewsI) & " (Click to Pause)"
        tmrNewsI = tmrNewsI + 1

        If tmrNewsI = 61 Then
            tmrNewsI = 0
            DoNews()
        End If
    End Sub

    Private Sub btnRenew_Click(sender As Object, e As EventArgs) Handles btnRenew.Click
        ' This exact caption is the pause state, so it must match the text set when pausing.
        If btnRenew.Text = "Paused (Click to renew)" Then
            DoNews()
        Else
            tmrNews.Stop()
            tmrNewsI = 0
            btnRenew.Text = "Paused (Click to renew)"
        End If

    End Sub
End Class
