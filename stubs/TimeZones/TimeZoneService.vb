' Stand-in for the TimeZones library (not served here): only the members MarketInvestorPro calls.
Namespace TimeZones

    ''' <summary>A time zone found by id; ConvertTime turns a local time into the zone's time.</summary>
    Public Class TimeZoneService
        ' Windows ids the program passes, with the IANA id Mono knows them by.
        Private Shared ReadOnly IanaIds As New Collections.Generic.Dictionary(Of String, String) From {
            {"Eastern Standard Time", "America/New_York"}}

        Private ReadOnly zone As TimeZoneInfo

        Private Sub New(zone As TimeZoneInfo)
            Me.zone = zone
        End Sub

        ''' <summary>Finds the zone by the given id, or else by the IANA id of a Windows id.</summary>
        Public Shared Function FindSystemTimeZoneById(id As String) As TimeZoneService
            Try
                Return New TimeZoneService(TimeZoneInfo.FindSystemTimeZoneById(id))
            Catch ex As TimeZoneNotFoundException When IanaIds.ContainsKey(id)
                Return New TimeZoneService(TimeZoneInfo.FindSystemTimeZoneById(IanaIds(id)))
            End Try
        End Function

        ''' <summary>The given local time in this zone.</summary>
        Public Function ConvertTime(dateTime As DateTime) As DateTime
            Return TimeZoneInfo.ConvertTime(dateTime, zone)
        End Function
    End Class

End Namespace
