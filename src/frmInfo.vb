''' <summary>
''' The info dialog. Closing it marks this version's notice as shown, so the next start skips
''' the notice, this dialog and the data merge.
''' </summary>
Public Class frmInfo
    Private Sub frmInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblVersion.Text = "Version: " & My.Settings.AppVer
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub frmInfo_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        My.Settings.infoupshown = My.Settings.AppVer
        My.Settings.Save()
    End Sub
End Class
