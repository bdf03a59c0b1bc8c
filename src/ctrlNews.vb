''' <summary>
''' Shows recent news for the current symbol in pnlNews and refreshes it on a countdown. DoNews
''' builds a date range from the picker, fetches stories through FinnHubNet and rebuilds the panel
''' with a title, summary, link and separator for each story. The picked date is saved in settings
''' and restored on load, and any change to it triggers a refresh. The timer counts down through
''' tmrNewsI, while btnRenew's own text records whether refreshing is paused.
''' </summary>
Public Class ctrlNews
    Private sDate As String
    Private eDate As String

    ''' <summary>
    ''' Counts ticks since the last refresh; it is reset to 0 by DoNews and by pausing.
    ''' </summary>
    Private tmrNewsI As Integer

    Private Sub ctrlNews_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        boolNews = True

        ' When the stored date differs from the picker's value, setting it fires ValueChanged,
        ' which saves the setting again and runs DoNews.
        If My.Settings.newsdate = Nothing Then
        Else
            DateTimePicker1.Value = My.Settings.newsdate
        End If

    End Sub

    Public Sub DoNews()

        ' Each refresh, whether from the timer, the picker or the button, restarts the countdown
        ' from the top.
        tmrNews.Stop()
        tmrNewsI = 0
        btnRenew.Text = "Renewing..."

        ' Requires currSym to match an entry in lstStocks, since the next line reads the found
        ' item's name and symbol.
        Dim thisStock As StockItem = lstStocks.Find(Function(x) x.xSymbol = currSym)
        Me.Text = "Fundamental Live News Updates - " & thisStock.xName & " (" & thisStock.xSymbol & ")"

        'Start date minus one
        Dim startDay As Date = DateTimePicker1.Value.AddDays(-1)
        Dim sY As String = startDay.Year
        Dim sM As String = startDay.Month
        Dim sD As String = startDay.Day

        'Today minus one
        Dim yesterday As Date = Date.Today.AddDays(-1)
        Dim eY As String = yesterday.Year
        Dim eM As String = yesterday.Month
        Dim eD As String = yesterday.Day

        ' Pads the month and day so both dates read yyyy-MM-dd, e.g. month 3 and day 7 become 03
        ' and 07.
        If sM.Length = 1 Then sM = "0" & sM
        If sD.Length = 1 Then sD = "0" & sD

        If eM.Length = 1 Then eM = "0" & eM
        If eD.Length = 1 Then eD = "0" & eD

        sDate = sY & "-" & sM & "-" & sD
        eDate = eY & "-" & eM & "-" & eD

        DisposeControls(pnlNews)
        pnlNews.Controls.Clear()

        Dim newsData As List(Of FinnHubNet.News) = FinnHubNet.Get.CompanyNews(settings, currSym, sDate, eDate)

        Dim counter As Integer = 0

        Dim picTop As New PictureBox

        picTop.Width = pnlNews.Width - 20
        picTop.Height = 20
        picTop.Image = My.Resources.picNewsSep
        picTop.SizeMode = PictureBoxSizeMode.StretchImage

        pnlNews.Controls.Add(picTop)

        For Each nItem In newsData

            Dim lblTitle As New Label
            Dim lblText As New Label
            Dim lblURL As New LinkLabel
            Dim pic As New PictureBox

            pic.Width = pnlNews.Width - 20
            pic.Height = 20
            pic.Image = My.Resources.picNewsSep
            pic.SizeMode = PictureBoxSizeMode.StretchImage

            lblTitle.Width = pnlNews.Width - 20
            lblTitle.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Bold Or FontStyle.Underline)
            lblText.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Italic)
            lblText.Width = pnlNews.Width - 20
            lblText.Height = 50
            lblURL.AutoSize = True

            ' Datetime is read as Unix seconds, one second less is added to the 1970 epoch, and
            ' only the date is shown.
            Dim pubDate As DateTime = New DateTime(1970, 1, 1).AddSeconds(nItem.Datetime - 1)
            ' The three-character sequences are replaced before their two-character prefix, or only
            ' a dash would be left.
            lblTitle.Text = nItem.Headline.Replace("â€™", "'") & " (" & pubDate.Date.ToShortDateString & ")"
            lblTitle.Text = lblTitle.Text.Replace("â€˜", "'")
            lblTitle.Text = lblTitle.Text.Replace("â€", "-")
            lblURL.Text = nItem.Url
            lblText.Text = nItem.Summary
            lblText.Text = lblText.Text.Replace("â€™", "'")
            lblText.Text = lblText.Text.Replace("â€˜", "'")
            lblText.Text = lblText.Text.Replace("â€", "-")

            AddHandler lblURL.LinkClicked, AddressOf GoUri

            pnlNews.Controls.Add(lblTitle)
            pnlNews.Controls.Add(lblText)
            pnlNews.Controls.Add(lblURL)
            pnlNews.Controls.Add(pic)
            counter += 1

            ' The check comes after the increment, so the loop stops once eleven stories have been
            ' added, when counter reaches 11.
            If counter > 10 Then Exit For
        Next

        btnRenew.Text = "Renewed (Click to Pause)"

        tmrNews.Start()

    End Sub

    '_____________________________________________________________________________________________________________________________________________
    'Launch any hyperlink in default browser
    '_____________________________________________________________________________________________________________________________________________
    Sub GoUri(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim target As Uri = Nothing
        ' Only absolute http or https addresses taken from the link's text are opened, and
        ' anything else is ignored.
        If Uri.TryCreate(CStr(sender.Text), UriKind.Absolute, target) AndAlso
           (target.Scheme = Uri.UriSchemeHttp OrElse target.Scheme = Uri.UriSchemeHttps) Then
            Process.Start(target.AbsoluteUri)
        End If
    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged

        My.Settings.newsdate = DateTimePicker1.Value
        My.Settings.Save()

        DoNews()
    End Sub

    Private Sub tmrNews_Tick(sender As Object, e As EventArgs) Handles tmrNews.Tick
        ' The first tick after a refresh shows 60 and the 61st shows 0, and on that 61st tick the
        ' counter resets and DoNews runs.
        btnRenew.Text = "Renewing in: " & 60 - tmrNewsI & " (Click to Pause)"
        tmrNewsI += 1
        If tmrNewsI = 61 Then
            tmrNewsI = 0
            DoNews()
        End If
    End Sub

    Private Sub btnRenew_Click(sender As Object, e As EventArgs) Handles btnRenew.Click

        ' The button's text holds the pause state. Clicking while it shows this exact text
        ' refreshes, and DoNews restarts the timer. Any other text pauses.
        If btnRenew.Text = "Paused (Click to renew)" Then
            DoNews()
            Exit Sub
        End If

        tmrNews.Stop()
        tmrNewsI = 0
        btnRenew.Text = "Paused (Click to renew)"

    End Sub
End Class
