' Signs the user in against the cumulusgate license service and records the outcome in shared
' state for the rest of the program. The login and trial buttons disable all three action buttons
' and then call DoLic. DoLic queries the license and either re-enables the buttons with a warning,
' or stores the result in sharedparams and closes the form. Credentials can be remembered in user
' settings, with the password encrypted per Windows user and restored on load.
Imports cumulusgate
Imports System.Security.Cryptography
Imports System.Text

Public Class frmLicense
    Private Sub btnLogin_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Checks run in a fixed order: already logged in elsewhere, no license, expired paid license,
    ''' enterprise seats full. Each rejection shows a warning, re-enables the buttons the caller
    ''' disabled, and exits with isLicensed left False.
    ''' </summary>
    Public Function DoLic()
        ' Cleared first so that any early exit, including an exception from the service calls,
        ' leaves the shared flag false.
        sharedparams.isLicensed = False

        sharedparams.xlic = New cumulusgate.services(txtUser.Text, txtPassw.Text, "YOUR_PRODUCT_ID")

        sharedparams.license = sharedparams.xlic.ReturnLicenseDetails()
        ' This comes before the gotLicense test, so an in-use license is reported even when its
        ' details are otherwise valid.
        If sharedparams.license.isAlreadyLoggedIn Then
            MetroSet_UI.Forms.MetroSetMessageBox.Show(Me, "This license is already in use on another device.", "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            sharedparams.isLicensed = False
            btnLogin.Enabled = True
            btnRegister.Enabled = True
            btnTrial.Enabled = True
            Exit Function
        End If

        If sharedparams.license.gotLicense Then
            ' An expired trial is not stopped here: isLicensed becomes isTrial (True) and flow
            ' continues to the enterprise check. Only an expired non-trial license exits.
            If sharedparams.license.isExpired Then
                If sharedparams.license.isTrial Then
                    sharedparams.isLicensed = sharedparams.license.isTrial
                Else
                    MetroSet_UI.Forms.MetroSetMessageBox.Show(Me, "This license has already expired. Please purchase a new license to use this add-in", "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    sharedparams.isLicensed = False
                    btnLogin.Enabled = True
                    btnRegister.Enabled = True
                    btnTrial.Enabled = True
                    Exit Function
                End If
            End If
            If sharedparams.license.isEnterpriseMaxed = True Then
                MetroSet_UI.Forms.MetroSetMessageBox.Show(Me, "The maximum number of Enterprise licenses are currently in use.", "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                sharedparams.isLicensed = False
                btnLogin.Enabled = True
                btnRegister.Enabled = True
                btnTrial.Enabled = True
                Exit Function
            End If
        Else
            MetroSet_UI.Forms.MetroSetMessageBox.Show(Me, "An active license could not be retrieved.", "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            sharedparams.isLicensed = False
            btnLogin.Enabled = True
            btnRegister.Enabled = True
            btnTrial.Enabled = True
            Exit Function
        End If

        ' Only reached inside the gotLicense branch, so this always sets the flag to True.
        sharedparams.isLicensed = sharedparams.license.gotLicense

        ' licensedat holds the expiry text for display outside this form. Trials show
        ' datTrialExpires, others datExpires.
        If sharedparams.license.isTrial Then
            MetroSet_UI.Forms.MetroSetMessageBox.Show(Me, "Trial license will expire on: " & sharedparams.license.datTrialExpires, "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Information)
            sharedparams.licensedat = "Trial Expires: " & sharedparams.license.datTrialExpires
        Else
            sharedparams.licensedat = "Expires: " & sharedparams.license.datExpires
        End If

        If sharedparams.isLicensed = True Then
            ' When Remember is ticked, the name and an encrypted password are saved. Otherwise
            ' both settings are blanked, so the next load starts empty.
            If cbRemember.Checked = True Then
                My.Settings.licname = txtUser.Text
                My.Settings.licpass = ProtectPassword(txtPassw.Text)
                My.Settings.Save()
            Else
                My.Settings.licname = ""
                My.Settings.licpass = ""
                My.Settings.Save()
            End If

            sharedparams.isLicensed = True
            If sharedparams.license.isTrial Then
                sharedparams.licensedat = "Trial Expires: " & sharedparams.license.datTrialExpires
            Else
                sharedparams.licensedat = "Expires: " & sharedparams.license.datExpires
            End If

            ' Closing the form is the success path. The caller reads the outcome from
            ' sharedparams.
            Me.Close()
        End If

    End Function

    ''' <summary>
    ''' The Remember box is ticked only when a saved name exists. The password is restored whenever
    ''' its setting is not Nothing, so a blank setting yields an empty text box.
    ''' </summary>
    Private Sub frmLicense_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = "MiPro - Ver: " & My.Settings.AppVer
        If My.Settings.licname IsNot Nothing AndAlso My.Settings.licname <> "" Then
            Me.txtUser.Text = My.Settings.licname
            Me.cbRemember.Checked = True
        End If
        If My.Settings.licpass IsNot Nothing Then
            Me.txtPassw.Text = UnprotectPassword(My.Settings.licpass)
        End If
    End Sub

    ''' <summary>
    ''' Encrypts the UTF-8 bytes with Windows data protection for the current user, with no extra
    ''' entropy, then Base64-encodes the result so it fits a string setting. Null or empty input
    ''' gives "", the same as the cleared state.
    ''' </summary>
    Private Shared Function ProtectPassword(value As String) As String
        If String.IsNullOrEmpty(value) Then Return ""
        Dim data As Byte() = ProtectedData.Protect(Encoding.UTF8.GetBytes(value), Nothing, DataProtectionScope.CurrentUser)
        Return Convert.ToBase64String(data)
    End Function

    ''' <summary>
    ''' Reverses ProtectPassword. If the stored text is not Base64, or cannot be decrypted under
    ''' this Windows user, it is returned unchanged rather than throwing.
    ''' </summary>
    Private Shared Function UnprotectPassword(value As String) As String
        If String.IsNullOrEmpty(value) Then Return value
        Try
            Dim data As Byte() = ProtectedData.Unprotect(Convert.FromBase64String(value), Nothing, DataProtectionScope.CurrentUser)
            Return Encoding.UTF8.GetString(data)
        Catch ex As FormatException
            Return value
        Catch ex As CryptographicException
            Return value
        End Try
    End Function

    Private Sub btnPassVis_Click(sender As Object, e As EventArgs) Handles btnPassVis.Click
        ' An empty PasswordChar unmasks the text. The button image shows what the next click will
        ' do.
        If Me.txtPassw.PasswordChar = "•" Then
            Me.txtPassw.PasswordChar = ""
            Me.btnPassVis.Image = My.Resources.hide
        Else
            Me.txtPassw.PasswordChar = "•"
            Me.btnPassVis.Image = My.Resources.show
        End If
    End Sub

    Private Sub btnRegister_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Shows an explanation, then opens the registration site in the default browser.
    ''' </summary>
    Private Sub MetroSetButton2_Click(sender As Object, e As EventArgs) Handles btnRegister.Click
        MsgBox("You will now be directed to the CumulusGate license service where you can purchase a license for this product. You will be required to register at CumulusGate using your email address, use the same credentials again afterwards to access purchased licenses through this form.", MsgBoxStyle.Information, "ZALMETIX")
        System.Diagnostics.Process.Start("https://cumulusgate.com")
    End Sub

    ''' <summary>
    ''' On success, DoLic reuses the same typed credentials to fetch the newly activated trial. On
    ''' failure, the buttons disabled above are re-enabled here, since DoLic is not called.
    ''' </summary>
    Private Sub MetroSetButton1_Click(sender As Object, e As EventArgs) Handles btnTrial.Click
        btnLogin.Enabled = False
        btnRegister.Enabled = False
        btnTrial.Enabled = False
        sharedparams.xlic = New cumulusgate.services(txtUser.Text, txtPassw.Text, "YOUR_PRODUCT_ID")
        If sharedparams.xlic IsNot Nothing Then
            If sharedparams.xlic.ActivateTrial = False Then
                MetroSet_UI.Forms.MetroSetMessageBox.Show(Me, "A trial could not be activated with this user account", "MiPro", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                btnLogin.Enabled = True
                btnRegister.Enabled = True
                btnTrial.Enabled = True
            Else
                'activated
                DoLic()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Buttons are disabled so a second click cannot start another check while one runs. DoLic
    ''' re-enables them on every failure path.
    ''' </summary>
    Private Sub MetroSetButton3_Click(sender As Object, e As EventArgs) Handles btnLogin.Click
        btnLogin.Enabled = False
        btnRegister.Enabled = False
        btnTrial.Enabled = False
        DoLic()
    End Sub

    Private Sub MetroSetLink1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles MetroSetLink1.LinkClicked
        System.Diagnostics.Process.Start("https://zalmetix.example/mipro")
    End Sub
End Class
