' Hosts a local HTML page from the application's pages folder in an embedded Chromium browser. It
' hides a placeholder picture once the page finishes loading.
Imports CefSharp
Imports CefSharp.WinForms

Public Class ctrlBell

    Private WithEvents xBrowser1 As ChromiumWebBrowser

    Private Sub ctrlBell_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        xBrowser1 =
            New ChromiumWebBrowser(Application.StartupPath & "\pages\bellCounter.html") With {
            .Dock = DockStyle.Fill
        }
        AddHandler xBrowser1.LoadingStateChanged, AddressOf OnLoadingStateChanged
        Me.Panel1.Controls.Add(xBrowser1)
        ' The picture stays above the browser until loading completes.
        PictureBox1.BringToFront()
    End Sub

    Public Sub OnLoadingStateChanged(sender As Object, args As LoadingStateChangedEventArgs)

        ' CefSharp raises this event off the UI thread, so the change is marshalled with Invoke,
        ' and any exception from it is ignored.
        If args.IsLoading = False Then
            Try
                Me.Invoke(Sub()
                              PictureBox1.Visible = False
                          End Sub)
            Catch ex As Exception
            End Try

        End If

    End Sub
End Class
