' Handles CefSharp downloads by saving each file as sharedparams.dlFName inside a stocks folder
' under the application's startup path. Download progress updates get no handling.
Imports CefSharp

Public Class DownloadHandler
    Implements IDownloadHandler
    Public Event OnBeforeDownloadFired As EventHandler(Of DownloadItem)
    Public Event OnDownloadUpdatedFired As EventHandler(Of DownloadItem)
    Private Sub OnBeforeDownload(ByVal chromiumWebBrowser As IWebBrowser, ByVal browser As IBrowser, ByVal downloadItem As DownloadItem, ByVal callback As IBeforeDownloadCallback) Implements IDownloadHandler.OnBeforeDownload
        If callback.IsDisposed = False Then
            Using callback
                ' Passing True for showDialog shows the save dialog, with this path as its
                ' default. The Using block then disposes the callback. The IsDisposed check above
                ' keeps Continue off an already disposed callback.
                callback.Continue(Application.StartupPath & "\stocks\" & sharedparams.dlFName, True)
            End Using
        End If
    End Sub

    Private Sub OnDownloadUpdated(ByVal chromiumWebBrowser As IWebBrowser, ByVal browser As IBrowser, ByVal downloadItem As DownloadItem, ByVal callback As IDownloadItemCallback) Implements IDownloadHandler.OnDownloadUpdated
    End Sub
End Class
