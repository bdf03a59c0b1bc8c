Imports CefSharp.WinForms

''' <summary>
''' A browser window on a TradingView page, such as the market movers lists.
''' </summary>
Public Class frmTradingView
    Private WithEvents xbPage As ChromiumWebBrowser

    Public Sub New(ByVal url As String)
        ' This call is required by the designer.
        InitializeComponent()
        xbPage = New ChromiumWebBrowser() With {.Dock = DockStyle.Fill}
        pnlBrowser.Controls.Add(xbPage)
        xbPage.Load(url)
    End Sub
End Class
