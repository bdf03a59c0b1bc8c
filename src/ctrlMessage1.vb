' A collapsible news panel: a timer animates its height between a 25-pixel strip and a 400-pixel
' panel as the mouse enters or leaves, unless clicking the pin picture has locked it open. On
' load, and on each date picker change, DoNews fetches company news for the current symbol through
' the FinnHub client and rebuilds pnlNews with a headline, summary and link per item. ExpandMe and
' PinMe are set by the mouse and click handlers and read by the tick handler, so the timer has to
' be started after either changes.
Imports MarketInvestorPro.ShowData
Imports ConsoleControl

Public Class ctrlMessage1

    ''' <summary>
    ''' Direction of the running animation: True grows toward 400 pixels, False shrinks toward 25.
    ''' </summary>
    Dim ExpandMe As Boolean
    Dim PinMe As Boolean = False
    Private settings As FinnHubNet.FinnSettings
    ''' <summary>
    ''' The last requested range, both as yyyy-MM-dd text, built by DoNews.
    ''' </summary>
    Dim sDate As String
    Dim eDate As String
    ''' <summary>
    ''' Whatever doExpand is, setColor(False) ends up showing the blue background here.
    ''' </summary>
    Public Sub setExpandMe(doExpand As Boolean)
        ExpandMe = doExpand
        setColor(False)
        Timer1.Start()
    End Sub

    Public Sub setPinMe(doPin As Boolean)
        PinMe = doPin
    End Sub

    Public Function getpinme() As Boolean
        Return PinMe
    End Function

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        ' Pinning overrides the direction, so a MouseLeave while pinned cannot collapse the panel.
        If PinMe Then
            Timer1.Stop()
            Me.Size = New System.Drawing.Size(Me.Size.Width, 400)
            btnCopy.Visible = True
            btnClear.Visible = True

        Else

            If ExpandMe Then
                ' Growing from 25 gives 75, 125 and so on up to 425 after eight ticks; the ninth
                ' tick stops the timer and snaps back to 400.
                If Not Me.Size.Height >= 400 Then
                    Me.Size = New System.Drawing.Size(Me.Size.Width, Me.Size.Height + 50)
                Else
                    Timer1.Stop()
                    btnCopy.Visible = True
                    btnClear.Visible = True
                    Me.Size = New System.Drawing.Size(Me.Size.Width, 400)
                End If
            Else
                ' Shrinking from 400 gives 350 and so on down to 100 after six ticks; the next
                ' tick stops the timer and drops straight to 25.
                If Not (Me.Size.Height <= 100) Then
                    btnCopy.Visible = False
                    btnClear.Visible = False
                    Me.Size = New System.Drawing.Size(Me.Size.Width, Me.Size.Height - 50)
                Else
                    Timer1.Stop()
                    Me.Size = New System.Drawing.Size(Me.Size.Width, 25)
                End If
            End If

        End If

    End Sub


    Private Sub ctrlMessage1_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter, lblTitle.MouseEnter, PictureBox1.MouseEnter, btnClear.MouseEnter, btnCopy.MouseEnter
        If Not PinMe Then
            setExpandMe(True)
        End If

    End Sub

    ''' <summary>
    ''' Runs even when pinned; the PinMe check in the tick handler keeps the panel open.
    ''' </summary>
    Private Sub ctrlMessage1_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave, lblTitle.MouseLeave, PictureBox1.MouseLeave, btnClear.MouseLeave, btnCopy.MouseLeave
        setExpandMe(False)
    End Sub
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        setPinMe(Not PinMe)
        If PinMe Then
            PictureBox1.Image = My.Resources.Pin
        Else
            PictureBox1.Image = My.Resources.unPin
        End If
        ' Restarting the timer lets the new pin state take effect on the next tick.
        Timer1.Start()
    End Sub
    ''' <summary>
    ''' xRed only matters while collapsed; an expanding panel is always blue.
    ''' </summary>
    Sub setColor(xRed As Boolean)

        If ExpandMe Then
            Me.BackgroundImage = My.Resources.msgbackblue
        Else
            If xRed Then
                Me.BackgroundImage = My.Resources.msgbackred
            Else
                Me.BackgroundImage = My.Resources.msgbackblue
            End If
        End If

    End Sub

    Sub DoNews()

        ' The start is the day before the picked date, which may fall in the month before.
        Dim syear As String = DateTimePicker1.Value.AddDays(-1).Year
        Dim smonth As String = DateTimePicker1.Value.AddDays(-1).Month
        Dim sday As String = DateTimePicker1.Value.AddDays(-1).Day

        ' The end of the range is always yesterday, whatever date is picked.
        Dim dtx As Date = Date.Today.AddDays(-1)
        Dim yyyy As String = dtx.Year
        Dim xmm As String = dtx.Month
        Dim xdd As String = dtx.Day

        ' Pads single digits, so March 5 becomes "03" and "05" and the date reads 2020-03-05.
        If smonth.Length = 1 Then
            smonth = "0" & smonth
        End If

        If sday.Length = 1 Then
            sday = "0" & sday
        End If

        If xmm.Length = 1 Then
            xmm = "0" & xmm
        End If

        If xdd.Length = 1 Then
            xdd = "0" & xdd
        End If

        sDate = syear & "-" & smonth & "-" & sday
        eDate = yyyy & "-" & xmm & "-" & xdd

        ' Emptying the panel first makes each call replace the list rather than add to it.
        DisposeControls(pnlNews)
        pnlNews.Controls.Clear()
        'https://finnhub.io/api/v1/company-news?symbol=AAPL&from=2020-03-01&to=2020-04-30
        'https://stackoverflow.com/questions/1016343/how-do-i-convert-a-windows-ticks-to-datetime-javascript
        For Each item As FinnHubNet.News In FinnHubNet.Get.CompanyNews(settings, sharedparams.currSym, sDate, eDate)

            Dim lblhl As New Label
            Dim lbldesc As New Label
            Dim lnklbl As New LinkLabel

            lblhl.Width = Me.pnlNews.Width - 20
            lblhl.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Bold Or FontStyle.Underline)
            lbldesc.Width = Me.pnlNews.Width - 20
            lbldesc.Height = 50
            lnklbl.AutoSize = True
            ' Datetime is taken as seconds since the 1970-01-01 epoch, and only the date part is
            ' shown.
            Dim d As New Date(1970, 1, 1)
            Dim d2 As Date = d.AddSeconds(item.Datetime - 1)


            lblhl.Text = item.Headline.Replace("â€™", "'") & " (" & d2.Date.ToShortDateString & ")"
            lnklbl.Text = item.Url
            lbldesc.Text = item.Summary
            ' GoUri reads the address back from the clicked label's Text.
            AddHandler lnklbl.LinkClicked, AddressOf GoUri

            pnlNews.Controls.Add(lblhl)
            pnlNews.Controls.Add(lbldesc)
            pnlNews.Controls.Add(lnklbl)

        Next


    End Sub

    Private Sub ctrlMessage1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        settings = New FinnHubNet.FinnSettings() With {
        .ApiKey = "YOUR_FINNHUB_API_KEY",
    .BaseURL = "https://finnhub.io/",
    .Version = "/api/v1"
}

        DoNews()


    End Sub

    Public Sub GoUri(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        Dim target As Uri = Nothing
        ' Only absolute http or https addresses are opened; anything else is silently ignored.
        If Uri.TryCreate(CStr(sender.Text), UriKind.Absolute, target) AndAlso
            (target.Scheme = Uri.UriSchemeHttp OrElse target.Scheme = Uri.UriSchemeHttps) Then
            Call Process.Start(target.AbsoluteUri)
        End If
    End Sub

    ''' <summary>
    ''' Each new date triggers a fresh fetch and a full rebuild of the list.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        DoNews()
    End Sub
End Class
