' Shows one symbol across several embedded Chromium panes, each docked in its own panel. The
' constructor records the symbol and opens local pages from the pages folder under the startup
' path. SetStockHTML then replaces most of those pages with shared HTML templates that carry the
' symbol, using the browsers the constructor created. Opening and closing the form keep Form1's
' open flag, its form reference and one entry in its window list in step.
Imports System.Windows.Forms
Imports CefSharp.WinForms
Imports CefSharp
Imports CefSharp.SchemeHandler
Public Class frmTVTechIndicators
    Private WithEvents xCandle As ChromiumWebBrowser
    Private WithEvents xbanalysis As ChromiumWebBrowser
    Private WithEvents xbcompanyprofile As ChromiumWebBrowser
    Private WithEvents xbfundamentalinfo As ChromiumWebBrowser
    Private WithEvents xbsymbolinfo As ChromiumWebBrowser
    Private WithEvents xbSP500_3M As ChromiumWebBrowser

    ''' <summary>
    ''' Shared, so building another instance overwrites the symbol that every instance's
    ''' SetStockHTML will insert.
    ''' </summary>
    Public Shared strIn As String

    Public Sub New(ByVal xstrIn As String)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        strIn = xstrIn
        xCandle = New ChromiumWebBrowser(Application.StartupPath + "\pages\candles.html") With {
                .Dock = DockStyle.Fill
            }

        ' Only the candle view gets a download handler.
        xCandle.DownloadHandler = New DownloadHandler
        xCandle.ContextMenu = Nothing
        pnlCandles.Controls.Add(xCandle)

        ' The trend view keeps its local page, because SetStockHTML never reloads it.
        xbSP500_3M = New ChromiumWebBrowser(Application.StartupPath + "\pages\majortrends.html") With {
                .Dock = DockStyle.Fill
            }
        xbSP500_3M.ContextMenu = Nothing
        pnlsp500_3m.Controls.Add(xbSP500_3M)

        xbanalysis = New ChromiumWebBrowser(Application.StartupPath + "\pages\analysis.html") With {
                .Dock = DockStyle.Fill
            }
        xbanalysis.ContextMenu = Nothing
        pnlAnalysis.Controls.Add(xbanalysis)

        xbcompanyprofile = New ChromiumWebBrowser(Application.StartupPath + "\pages\companyprofile.html") With {
                .Dock = DockStyle.Fill
            }
        xbcompanyprofile.ContextMenu = Nothing
        pnlcompanyprofile.Controls.Add(xbcompanyprofile)

        xbfundamentalinfo = New ChromiumWebBrowser(Application.StartupPath + "\pages\fundamentalinfo.html") With {
                .Dock = DockStyle.Fill
            }
        xbfundamentalinfo.ContextMenu = Nothing
        pnlfundamentalinfo.Controls.Add(xbfundamentalinfo)

        xbsymbolinfo = New ChromiumWebBrowser(Application.StartupPath + "\pages\symbolinfo.html") With {
                .Dock = DockStyle.Fill
            }
        xbsymbolinfo.ContextMenu = Nothing
        pnlsymbolinfo.Controls.Add(xbsymbolinfo)

        Form1.frmTDViewOpen = True

    End Sub

    ''' <summary>
    ''' Each template has every occurrence of "NASDAQ:AAPL" replaced by strIn. For example, strIn
    ''' "NYSE:IBM" puts "NYSE:IBM" into all five pages. The return value is always True.
    ''' </summary>
    Public Function SetStockHTML() As Object
        Dim str As String = sharedparams.htmlSymbolinfo
        str = str.Replace("NASDAQ:AAPL", strIn)
        xbsymbolinfo.LoadHtml(str, False)

        str = sharedparams.htmlAnalysis
        str = str.Replace("NASDAQ:AAPL", strIn)
        xbanalysis.LoadHtml(str, False)

        str = sharedparams.htmlCandle
        str = str.Replace("NASDAQ:AAPL", strIn)
        xCandle.LoadHtml(str, False)

        str = sharedparams.htmlcompanyprofile
        str = str.Replace("NASDAQ:AAPL", strIn)
        xbcompanyprofile.LoadHtml(str, False)

        str = sharedparams.htmlfundamentalinfo
        str = str.Replace("NASDAQ:AAPL", strIn)
        xbfundamentalinfo.LoadHtml(str, False)

        Return True
    End Function

    Private Sub frmTVTechIndicators_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The flag is cleared at closing, before FormClosed drops the form reference.
        Form1.frmTDViewOpen = False

    End Sub
    Private Sub frmTVTechIndicators_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Form1.frmTDView = Nothing

        ' Finds the first window-list item with image index 4. If no item matches, i ends equal to
        ' the item count, so the removal depends on such an item being present.
        Dim i As Integer = 0
        For Each xitem As ListViewItem In Form1.lvWindows.Items
            If xitem.ImageIndex = 4 Then
                Exit For
            End If
            i = i + 1
        Next

        Form1.lvWindows.Items.RemoveAt(i)

    End Sub

End Class
