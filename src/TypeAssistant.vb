Imports System.Threading

Namespace Global.typewait
    ''' <summary>
    ''' Waits for typing to pause: every TextChanged call restarts the wait, and Idled is raised
    ''' once the wait passes without another call. Idled runs on a pool thread, so handlers
    ''' Invoke onto the UI thread.
    ''' </summary>
    Public Class TypeAssistant
        Public Event Idled As EventHandler
        Private ReadOnly waitMs As Integer
        Private ReadOnly waitTimer As Timer

        Public Sub New(ByVal milliseconds As Integer)
            waitMs = milliseconds
            waitTimer = New Timer(Sub(state) RaiseEvent Idled(Me, EventArgs.Empty), Nothing, Timeout.Infinite, Timeout.Infinite)
        End Sub

        Public Sub TextChanged()
            waitTimer.Change(waitMs, Timeout.Infinite)
        End Sub
    End Class
End Namespace
