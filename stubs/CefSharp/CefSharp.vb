' Stand-in for the CefSharp and CefSharp.WinForms libraries (not served here): only the members MarketInvestorPro calls.
' No browser engine is built: pages are not rendered, only their title or address is shown.
Imports System.Text.RegularExpressions

Namespace CefSharp

    ''' <summary>Starts the browser engine once per process.</summary>
    Public NotInheritable Class Cef
        Private Shared initialized As Boolean

        Private Sub New()
        End Sub

        ''' <summary>False when the engine was already started, since it starts only once.</summary>
        Public Shared Function Initialize(settings As WinForms.CefSettings, performDependencyCheck As Boolean, browserProcessHandler As IBrowserProcessHandler) As Boolean
            If initialized Then Return False
            initialized = True
            Return True
        End Function
    End Class

    Public Interface IBrowserProcessHandler
    End Interface

    Public Interface IWebBrowser
    End Interface

    Public Interface IBrowser
    End Interface

    Public Class DownloadItem
    End Class

    Public Interface IBeforeDownloadCallback
        Inherits IDisposable
        ReadOnly Property IsDisposed As Boolean
        Sub [Continue](downloadPath As String, showDialog As Boolean)
    End Interface

    Public Interface IDownloadItemCallback
    End Interface

    ''' <summary>Handles the downloads a page starts.</summary>
    Public Interface IDownloadHandler
        Sub OnBeforeDownload(chromiumWebBrowser As IWebBrowser, browser As IBrowser, downloadItem As DownloadItem, callback As IBeforeDownloadCallback)
        Sub OnDownloadUpdated(chromiumWebBrowser As IWebBrowser, browser As IBrowser, downloadItem As DownloadItem, callback As IDownloadItemCallback)
    End Interface

    Public Class LoadingStateChangedEventArgs
        Inherits EventArgs

        Public ReadOnly Property IsLoading As Boolean

        Friend Sub New(isLoading As Boolean)
            Me.IsLoading = isLoading
        End Sub
    End Class

End Namespace

Namespace CefSharp.WinForms

    Public Class CefSettings
    End Class

    ''' <summary>
    ''' A browser control that takes an address or HTML and shows the page's title, or the address when
    ''' the page has none. LoadingStateChanged is raised on a worker thread, IsLoading True then False,
    ''' once the control's window exists.
    ''' </summary>
    Public Class ChromiumWebBrowser
        Inherits Control
        Implements IWebBrowser

        Public Event LoadingStateChanged As EventHandler(Of LoadingStateChangedEventArgs)

        Private title As String = ""

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
            BackColor = Color.White
        End Sub

        ''' <summary>Loads the address, a URL or a local file path.</summary>
        Public Sub New(address As String)
            Me.New()
            Load(address)
        End Sub

        ''' <summary>The address loaded last; for HTML it is a data: address.</summary>
        Public ReadOnly Property Address As String = ""

        Public Property DownloadHandler As IDownloadHandler

        Public Sub Load(url As String)
            _Address = url
            ' A local page is read for its title; nothing is fetched from the network.
            Navigate(If(IO.File.Exists(url), IO.File.ReadAllText(url), ""))
        End Sub

        Public Sub LoadHtml(html As String, Optional base64Encode As Boolean = False)
            _Address = If(base64Encode,
                "data:text/html;base64," & Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(html)),
                "data:text/html," & Net.WebUtility.UrlEncode(html).Replace("+", "%20"))
            Navigate(html)
        End Sub

        Private Sub Navigate(page As String)
            Dim m = Regex.Match(page, "<title[^>]*>(.*?)</title>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            title = If(m.Success, Net.WebUtility.HtmlDecode(m.Groups(1).Value).Trim(), "")
            Invalidate()
            If IsHandleCreated Then RaiseLoadingStateChanged()
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            RaiseLoadingStateChanged()
        End Sub

        ' A browser reports loading from its own thread, so the handlers run on a worker thread.
        Private Sub RaiseLoadingStateChanged()
            Threading.ThreadPool.QueueUserWorkItem(
                Sub()
                    RaiseEvent LoadingStateChanged(Me, New LoadingStateChangedEventArgs(True))
                    RaiseEvent LoadingStateChanged(Me, New LoadingStateChangedEventArgs(False))
                End Sub)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            TextRenderer.DrawText(e.Graphics, If(title <> "", title, Address), Font, ClientRectangle, ForeColor,
                TextFormatFlags.WordBreak Or TextFormatFlags.EndEllipsis)
        End Sub
    End Class

End Namespace
