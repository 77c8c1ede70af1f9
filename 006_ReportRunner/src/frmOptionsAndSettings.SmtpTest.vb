' Sends either a plain SMTP test message or today's product log file through Chilkat, using the
' server, port and credentials typed into this options form, and reports progress to the
' recent-messages list, the system tray and error dialogs. A user name containing ".json" switches
' to OAuth2, with the access token read from that file. After credentials are set the form's
' settings are saved, the port is checked, and the message is built and optionally S/MIME-signed
' from a PFX file. An OAuth2 authentication failure triggers one token refresh and resend.
' Otherwise a diagnosis and suggestion are assembled, and later failures jump to Clean_Up for
' disposal and a completion message.
Option Compare Text

Imports Chilkat
Imports Microsoft.Win32
Imports Newtonsoft.Json.Linq
Imports System.IO
Imports System.Threading

Partial Public Class frmOptionsAndSettings
    Inherits DevComponents.DotNetBar.Office2007Form


#Region "Chilkat Email Functions & Subroutines"


    Private Sub Chilkat_SMTP_Test(strEmailTo As String, strTestType As String)

        ' A blank or whitespace-only recipient returns before anything is logged or created, so no
        ' completion message is written either.
        If Trim(strEmailTo) = "" Then Exit Sub

        Dim bolOAuth2 As Boolean
        Dim bolSignEmail As Boolean
        Dim oCertStore As Chilkat.CertStore = Nothing
        Dim SigningCert As Chilkat.Cert = Nothing

        ' The Case values are upper-cased resource strings, so the test type matches regardless of
        ' letter case.
        Select Case UCase(strTestType)
            Case UCase(My.Resources.send_test_email)
                gSub_Add_Message_to_List_of_Recent_System_Messages("Sending the Basic SMTP Test Email Message")

            Case UCase(My.Resources.send_system_logs)
                gSub_Add_Message_to_List_of_Recent_System_Messages("Sending the Report Runner System Logs")

        End Select

        Dim MailMan As New Chilkat.MailMan

        Dim Email As New Chilkat.Email

        ' If the Chilkat library cannot be unlocked, a tray message is shown and the method exits
        ' at once.
        If MailMan.UnlockComponent(My.Application.gChilkatUnlockCode) = False Then
            gSub_Display_Message_to_System_Tray(My.Resources.chilkat_not_unlocked_error_message)
            Exit Sub
        End If

        MailMan.SmtpHost = Trim(txtSMTPServer.Text)

        Dim oJSON As New Chilkat.JsonObject

        bolOAuth2 = False
        ' String.Contains ignores Option Compare Text, so both sides are upper-cased; a path such
        ' as C:\Tokens\Smtp.JSON therefore selects OAuth2.
        If UCase(txtSMTPUsername.Text).Contains(UCase(".json")) Then

            bolOAuth2 = True

            If File.Exists(txtSMTPUsername.Text) = False Then
                gSub_Add_Message_to_List_of_Recent_System_Messages("The OAuth2 token file " & txtSMTPUsername.Text & " does not exist.")
                gSub_Display_Error_Message("SMTP Email Test", "Unable to send the email. The OAuth2 token file " & txtSMTPUsername.Text & " does not exist.", "Please check the SMTP settings and try again.")
                GoTo Clean_Up
            End If

            If oJSON.LoadFile(txtSMTPUsername.Text) = False Then
                gSub_Add_Message_to_List_of_Recent_System_Messages("The OAuth2 token file " & txtSMTPUsername.Text & " could not be loaded.")
                gSub_Display_Error_Message("SMTP Email Test", "Unable to send the email. The OAuth2 token file " & txtSMTPUsername.Text & " could not be loaded.", "Please check the SMTP settings and try again.")
                GoTo Clean_Up
            End If

            ' With OAuth2 the SMTP login is the From address, and the user name field holds only
            ' the token file path.
            MailMan.SmtpUsername = Trim(txtSMTPFromAddress.Text)
            MailMan.OAuth2AccessToken = oJSON.StringOf("access_token")

        Else

            MailMan.SmtpUsername = Trim(txtSMTPUsername.Text)
            MailMan.SmtpPassword = Trim(txtSMTPPassword.Text)

        End If

        ' The settings are saved before the port is validated, so they persist even when the send
        ' is abandoned below.
        gSub_Save_SMTP_Settings(Me)

        ' A blank or non-numeric port is reported and the send is abandoned.
        Dim intPort As Integer
        If Integer.TryParse(Trim(txtSMTPPort.Text), intPort) = False Then
            gSub_Add_Message_to_List_of_Recent_System_Messages("The SMTP port " & Trim(txtSMTPPort.Text) & " is not a valid number.")
            gSub_Display_Error_Message("SMTP Email Test", "Unable to send the email. The SMTP port " & Trim(txtSMTPPort.Text) & " is not a valid number.", "Please check the SMTP settings and try again.")
            GoTo Clean_Up
        End If
        MailMan.SmtpPort = intPort
        ' StartTLS, SSL, the authentication method and the connect timeout come from the global
        ' getters rather than from this form's controls.
        MailMan.StartTLS = gFunc_Get_SMTP_StartTLS()
        MailMan.SmtpSsl = gFunc_Get_SMTP_SSL()
        MailMan.SmtpAuthMethod = gFunc_Get_SMTP_Auth_Method()
        MailMan.ConnectTimeout = gFunc_Get_SMTP_Connect_Timeout()

        Select Case UCase(strTestType)
            Case UCase(My.Resources.send_test_email)
                ' Because of Option Compare Text, this equality test ignores letter case.
                If My.Application.gProductShortName = "Report Runner" Then
                    Email.Subject = "Report Runner SMTP Test Email"
                Else
                    Email.Subject = "SMTP Test Email"
                End If

            Case UCase(My.Resources.send_system_logs)
                Email.Subject = "Report Runner System Logs"

        End Select

        Email.From = Trim(txtSMTPFromAddress.Text)

        If My.Application.gProductShortName = "Report Runner" Then
            Email.FromName = "Report Runner"
        Else
            Email.FromName = "Email Alerts"
        End If

        ' ReplyTo relies on FromAddress, which is parsed from the From value set above, so From
        ' must be assigned first.
        Email.ReplyTo = Email.FromAddress

        If My.Application.gProductShortName = "Report Runner" Then
            Email.AddTo("Report Runner", strEmailTo)
        Else
            Email.AddTo("Email Alerts", strEmailTo)
        End If

        ' Records the recipient in the form-level strTestMailAccount field.
        strTestMailAccount = strEmailTo

        Email.AddHeaderField("X-Mailer", gFunc_Get_Mailer_Name())

        Email.Charset = "utf-8"

        Select Case UCase(strTestType)
            Case UCase(My.Resources.send_test_email)
                If My.Application.gProductShortName = "Report Runner" Then
                    Email.Body = "This is a test email sent by Report Runner to check the SMTP settings."
                Else
                    Email.Body = "This is a test email sent to check the SMTP settings."
                End If

            Case UCase(My.Resources.send_system_logs)
                Email.Body = "The system logs for today are attached."
                Email.AddFileAttachment(ReportRunner.strProductLogFileName)

        End Select

        bolSignEmail = False

        Try

            ' A missing or non-Boolean setting makes CBool throw, and the Catch treats that as "do
            ' not sign".
            bolSignEmail = CBool(gFunc_Read_Setting("Email Settings", "Sign Email Messages"))

        Catch ex As Exception

            bolSignEmail = False

        End Try

        If bolSignEmail Then

            gSub_Add_Message_to_List_of_Recent_System_Messages("The email will be signed")

            Email.SendSigned = True

            gSub_Add_Message_to_List_of_Recent_System_Messages("Loading the signing certificate")

            oCertStore = New Chilkat.CertStore

            ' Appending "" turns a Nothing setting into an empty string before it is passed to
            ' LoadPfxFile.
            If oCertStore.LoadPfxFile(gFunc_Read_Setting("Email Settings", "Signing Certificate File") & "", gFunc_Read_Setting("Email Settings", "Signing Certificate Password") & "") = False Then
                gSub_Add_Message_to_List_of_Recent_System_Messages("The signing certificate could not be loaded: " & oCertStore.LastErrorText)
                gSub_Display_Error_Message("SMTP Email Test", "The signing certificate could not be loaded: " & oCertStore.LastErrorText, "Please check the certificate file and its password.")
                GoTo Clean_Up
            End If

            gSub_Add_Message_to_List_of_Recent_System_Messages("Looking for the certificate of the sender")

            ' The certificate is chosen by matching its email name against the parsed From
            ' address, so it must be issued to that exact sender.
            SigningCert = oCertStore.FindCertByRfc822Name(Email.FromAddress)

            If SigningCert Is Nothing Then
                gSub_Add_Message_to_List_of_Recent_System_Messages("No certificate was found for the sender: " & oCertStore.LastErrorText)
                gSub_Display_Error_Message("SMTP Email Test", "No certificate was found for the sender: " & oCertStore.LastErrorText, "The certificate must be issued to " & Trim(txtSMTPFromAddress.Text) & ".")
                GoTo Clean_Up
            End If

            gSub_Add_Message_to_List_of_Recent_System_Messages("Certificate found")

            Email.SetSigningCert(SigningCert)

            gSub_Add_Message_to_List_of_Recent_System_Messages("Rendering the signed email")

            ' RenderToMime builds the signed MIME from Email with the certificate attached;
            ' SendEmail below is still given the Email object itself.
            MailMan.RenderToMime(Email)

            gSub_Add_Message_to_List_of_Recent_System_Messages("The signed email is ready")

        Else

            gSub_Add_Message_to_List_of_Recent_System_Messages("The email will not be signed")

        End If

        lblEmailStatus.Text = "Sending the email..."
        lblEmailStatus.Visible = True
        ' Integer division centres the label horizontally and sets its top half a label height
        ' above the middle: a 600-high form and 20-high label give (600 - 40) \ 2 = 280.
        lblEmailStatus.Left = (Me.Width - lblEmailStatus.Width) \ 2
        lblEmailStatus.Top = (Me.Height - lblEmailStatus.Height * 2) \ 2

        ' DoEvents lets the label paint before SendEmail blocks the UI thread.
        My.Application.DoEvents()

        gSub_Add_Message_to_List_of_Recent_System_Messages("Sending the email")

        Dim success As Boolean = MailMan.SendEmail(Email)

        lblEmailStatus.Visible = False

        If success = False Then

            ' The refresh-and-resend path runs only for an OAuth2 login whose failure reason is
            ' AuthFailure; password logins go straight to the failure report.
            If MailMan.SmtpFailReason = "AuthFailure" And bolOAuth2 Then

                gSub_Add_Message_to_List_of_Recent_System_Messages("Refreshing the OAuth2 access token stored in " & txtSMTPUsername.Text)

                lblEmailStatus.Text = "Refreshing the OAuth2 access token..."
                lblEmailStatus.Visible = True

                My.Application.DoEvents()

                ' The refreshed token is read back from the same file, so the JSON object is
                ' cleared and reloaded before the retry.
                gSub_Refresh_OAuth2_Token(txtSMTPUsername.Text)

                lblEmailStatus.Visible = False

                oJSON.Clear()

                If oJSON.LoadFile(txtSMTPUsername.Text) = False Then

                    gSub_Add_Message_to_List_of_Recent_System_Messages("The OAuth2 token file " & txtSMTPUsername.Text & " could not be loaded.")

                Else

                    lblEmailStatus.Text = "Sending the email again..."
                    lblEmailStatus.Visible = True

                    My.Application.DoEvents()

                    gSub_Add_Message_to_List_of_Recent_System_Messages("Sending the email again with the refreshed OAuth2 access token")

                    MailMan.OAuth2AccessToken = oJSON.StringOf("access_token")

                    Dim bolRetrySuccess As Boolean = MailMan.SendEmail(Email)

                    lblEmailStatus.Visible = False

                    If bolRetrySuccess Then
                        gSub_Display_Message_to_System_Tray("The email was sent successfully to " & strEmailTo & ".")
                        ' A successful retry jumps past the failure report; a failed retry or
                        ' reload falls through to it, where the MailMan status fields now describe
                        ' the retry.
                        GoTo Clean_Up
                    End If

                End If

            End If

            gSub_Add_Message_to_List_of_Recent_System_Messages("The email could not be sent. Fail reason: " & MailMan.SmtpFailReason)

            gSub_Add_Message_to_List_of_Recent_System_Messages(jnNetwork.strChilkatSMTPFailureCodeList)

            Dim strLastStatusMessage As String = MailMan.LastSmtpStatusMsg
            Dim intLastStatus As Integer = MailMan.LastSmtpStatus

            ' The server's last status text and code, the host, the login and the sender are
            ' passed to gFunc_Diagnose_SMTP_Failure, and an empty result is not logged.
            Dim strDiagnosis As String = gFunc_Diagnose_SMTP_Failure(strLastStatusMessage, intLastStatus.ToString(), MailMan.SmtpHost, MailMan.SmtpUsername, Email.FromAddress)

            If strDiagnosis <> "" Then
                gSub_Add_Message_to_List_of_Recent_System_Messages("Diagnosis: " & strDiagnosis)
            End If

            gSub_Add_Message_to_List_of_Recent_System_Messages("Last SMTP status: " & MailMan.LastSmtpStatusMsg)

            Dim strFailureDetails As String = "Fail reason: " & MailMan.SmtpFailReason & "  Known failure codes: " & jnNetwork.strChilkatSMTPFailureCodeList & "  Last SMTP status: " & MailMan.LastSmtpStatusMsg

            Dim strSuggestion As String = strDiagnosis

            ' The combined details text is searched for connection or timeout words; for these,
            ' port 465 gets an SSL hint and any other port gets a firewall hint, both appended to
            ' the diagnosis.
            If UCase(strFailureDetails).Contains(UCase("ConnectFailed")) Or UCase(strFailureDetails).Contains(UCase("Timeout")) Then

                If Trim(txtSMTPPort.Text) = "465" Then
                    strSuggestion = strSuggestion & " Port 465 needs an SSL connection; make sure that SSL is turned on."
                Else
                    strSuggestion = strSuggestion & " The connection to port " & Trim(txtSMTPPort.Text) & " failed; make sure that the port is open on the firewall."
                End If

            ElseIf UCase(strFailureDetails).Contains(UCase("GreetingError")) Then

                strSuggestion = strSuggestion & " The server " & Trim(txtSMTPServer.Text) & " did not answer as an SMTP server."

            End If

            ' With no diagnosis and no hint, the fallback depends only on the user name field;
            ' with OAuth2 it holds the token path, so it is non-empty and the credentials message
            ' is shown.
            If Trim(strSuggestion) = "" Then

                If Trim(txtSMTPUsername.Text) <> "" Then
                    strSuggestion = "Please check the user name and password."
                Else
                    strSuggestion = "No user name is set; check whether the server needs authentication."
                End If

            End If

            gSub_Display_Error_Message("SMTP Email Test", "The email could not be sent. " & strFailureDetails, strSuggestion)

        Else

            gSub_Display_Message_to_System_Tray("The email was sent successfully to " & strEmailTo & ".")

        End If

' Every GoTo in this method lands here, so the Chilkat objects are disposed and the completion
' message is logged.
Clean_Up:

        ' The certificate store and certificate exist only when signing was attempted, so they are
        ' checked for Nothing, while Email and MailMan are always created before any jump here.
        If SigningCert IsNot Nothing Then SigningCert.Dispose()
        If oCertStore IsNot Nothing Then oCertStore.Dispose()

        Email.Dispose()
        MailMan.Dispose()

        Email = Nothing
        MailMan = Nothing

        ' The completion message is logged on both success and failure, for either recognised test
        ' type.
        Select Case UCase(strTestType)
            Case UCase(My.Resources.send_test_email)
                gSub_Add_Message_to_List_of_Recent_System_Messages("The basic SMTP test email is complete")

            Case UCase(My.Resources.send_system_logs)
                gSub_Add_Message_to_List_of_Recent_System_Messages("The system logs email is complete")

        End Select

    End Sub

#End Region

End Class
