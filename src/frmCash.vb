''' <summary>
''' Cash in or out of the portfolio: OK sets cashoutval to the amount, negative for a
''' withdrawal. Cancel leaves it as the settings dialog set it.
''' </summary>
Public Class frmCash
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        cashoutval = If(rbWithdraw.Checked, -1, 1) * CDbl(txtAmount.Value)
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
