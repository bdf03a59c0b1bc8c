' Stand-in for the cumulusgate library (not served here): only the members MarketInvestorPro calls.
' It is the client of a licence server that is not here, so it always refuses: no licence and
' no trial, whatever it is given.

Namespace cumulusgate

    Public Class services
        Public Sub New(user As String, password As String, productId As String)
        End Sub

        Public Function ReturnLicenseDetails() As LicenseDetails
            Return New LicenseDetails()
        End Function

        Public Function ActivateTrial() As Boolean
            Return False
        End Function

        ' There is never a session to close.
        Public Sub CloseLicenseSession()
        End Sub
    End Class

    ' A refusal: every flag False, no dates.
    Public Class LicenseDetails
        Public ReadOnly Property isAlreadyLoggedIn As Boolean = False
        Public ReadOnly Property gotLicense As Boolean = False
        Public ReadOnly Property isExpired As Boolean = False
        Public ReadOnly Property isTrial As Boolean = False
        Public ReadOnly Property isEnterpriseMaxed As Boolean = False
        Public ReadOnly Property datTrialExpires As String = ""
        Public ReadOnly Property datExpires As String = ""
    End Class

End Namespace
