Imports System.Net

Namespace My
    Partial Friend Class MyApplication
        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            WebHostRedirect.Register(Environment.GetEnvironmentVariable("MIPRO_WEBHOST"))
        End Sub
    End Class
End Namespace

''' <summary>
''' Sends the program's https requests and its connection check to the host named by the
''' MIPRO_WEBHOST setting (e.g. http://127.0.0.1:5080), as host/original host/path. Without the
''' setting the program talks to the real hosts.
''' </summary>
Friend Class WebHostRedirect
    Implements IWebRequestCreate
    Private ReadOnly webHost As String

    Private Sub New(ByVal host As String)
        webHost = host.TrimEnd("/"c)
    End Sub

    Public Shared Sub Register(ByVal host As String)
        If String.IsNullOrEmpty(host) Then Exit Sub
        Dim redirect As New WebHostRedirect(host)
        WebRequest.RegisterPrefix("https:", redirect)
        WebRequest.RegisterPrefix("http://www.google.com", redirect)
    End Sub

    Public Function Create(ByVal uri As Uri) As WebRequest Implements IWebRequestCreate.Create
        Return WebRequest.CreateDefault(New Uri(webHost & "/" & uri.Host & uri.PathAndQuery))
    End Function
End Class
