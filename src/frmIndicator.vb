''' <summary>
''' Lets the user pick an EMA or SMA indicator with its period and colour, returns the choice in
''' IndicatorToAdd as a pipe-separated string, then closes.
''' </summary>
Public Class frmIndicator
    Private Sub frmIndicator_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Cleared on each load, so closing without pressing an indicator button leaves the result
        ' empty.
        IndicatorToAdd = ""
    End Sub

    Private Sub btnEMAColor_Click(sender As Object, e As EventArgs) Handles btnEMAColor.Click
        ' Cancel keeps the button's current colour, which is the colour later stored.
        If ColorDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
            btnEMAColor.BackColor = ColorDialog1.Color
        End If
    End Sub

    Private Sub btnSMAColor_Click(sender As Object, e As EventArgs) Handles btnSMAColor.Click
        If ColorDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
            btnSMAColor.BackColor = ColorDialog1.Color
        End If
    End Sub

    Private Sub btnEMA_Click(sender As Object, e As EventArgs) Handles btnEMA.Click
        ' The period goes in as typed. Period 20 with opaque red gives "EMA|20|-65536", the colour
        ' as a signed ARGB integer.
        IndicatorToAdd = "EMA|" + txtEMAPeriod.Text + "|" & btnEMAColor.BackColor.ToArgb
        Me.Close()
    End Sub

    Private Sub btnSMA_Click(sender As Object, e As EventArgs) Handles btnSMA.Click
        ' Same format as the EMA string, with the SMA prefix.
        IndicatorToAdd = "SMA|" + txtSMAPeriod.Text + "|" & btnSMAColor.BackColor.ToArgb
        Me.Close()
    End Sub

End Class
