' kkClassMSALTokenEmail: the Microsoft 365 test mail of the options window (frmOptionsAndSettings.FormatsAndTest.vb ButtonTEST_Click,
' .MailOptions.vb ButtonEmergencyTest_Click), which use two sets of names for the same things. The token is the cached one: the
' access_token of the token file that the SMTP user setting names (the program's convention, as in the SMTP test of
' .SmtpTest.vb); no token is fetched here. The mail goes by SMTP (XOAUTH2) to the program's SMTP server through
' Chilkat.MailMan. Send/SendMSALTokenEmail return 0 when the mail was sent.
Imports System.Collections

Public Class kkClassMSALTokenEmail
    Implements IDisposable

    ' The names of the window's test (.FormatsAndTest.vb).
    Public gReport_Runner_TestMail As Boolean
    Public gSMTPMailFrom As String = ""
    Public gSMTPMailTo As String = ""
    Public gSMTPMailSubject As String = ""
    Public gSMTPMailMessage As String = ""
    Public gSMTPMailFooter As String = ""
    Public gSMTPMailIsHtml As Boolean
    Public gRecipients As New ArrayList()
    Public gErrorMessage As String = ""

    ' The names of the emergency test (.MailOptions.vb).
    Public Property UseCachedToken As Boolean
    Public Property ClientId As String = ""
    Public Property TenantId As String = ""
    Public Property Subject As String = ""
    Public Property Body As String = ""
    Public Property Scope As String = ""
    Public Property IsBodyHtml As Boolean
    Public ReadOnly Property Recipients As New ArrayList()
    Public ReadOnly Property LastResponse As String
        Get
            Return gErrorMessage
        End Get
    End Property

    Public Function SendMSALTokenEmail() As Integer
        Dim oTo As New ArrayList(gRecipients)
        If Trim(gSMTPMailTo) <> "" Then oTo.Add(gSMTPMailTo)
        Return SendMail(gSMTPMailFrom, gSMTPMailSubject, gSMTPMailMessage & gSMTPMailFooter, gSMTPMailIsHtml, oTo)
    End Function

    Public Function Send() As Integer
        If Not UseCachedToken Then
            gErrorMessage = "No token can be fetched here; only the cached token is used."
            Return 1
        End If
        Return SendMail("", Subject, Body, IsBodyHtml, Recipients)
    End Function

    ''' <summary>0 when sent; 1 without a cached token or a recipient; 2 when the server refused the mail.</summary>
    Private Function SendMail(ByVal strFrom As String, ByVal strSubject As String, ByVal strBody As String, ByVal bHtml As Boolean, ByVal oTo As ArrayList) As Integer
        Dim strSection As String = "Email Settings"
        Dim strApplication As String = frmOptionsAndSettings.strSettingsApplication
        Dim strTokenFile As String = GetSetting(strApplication, strSection, "SMTP User", My.Application.gSMTPID)
        If Trim(strFrom) = "" Then strFrom = GetSetting(strApplication, strSection, "From Address", "")
        Dim oToken As New Chilkat.JsonObject
        If Not strTokenFile.ToLower().Contains(".json") OrElse Not IO.File.Exists(strTokenFile) OrElse Not oToken.LoadFile(strTokenFile) OrElse oToken.StringOf("access_token") = "" Then
            gErrorMessage = "There is no cached token: the SMTP user setting names no token file with an access_token (" & strTokenFile & ")."
            Return 1
        End If
        Dim oMail As New Chilkat.Email
        oMail.Subject = strSubject
        oMail.From = strFrom
        If bHtml Then oMail.SetHtmlBody(strBody) Else oMail.Body = strBody
        For Each oEntry As Object In oTo
            For Each strAddress As String In CStr(oEntry).Split({";"c, ","c}, StringSplitOptions.RemoveEmptyEntries)
                If Trim(strAddress) <> "" Then oMail.AddTo("", Trim(strAddress))
            Next
        Next
        If oMail.NumTo = 0 Then
            gErrorMessage = "The mail has no recipient."
            Return 1
        End If
        Dim oMailMan As New Chilkat.MailMan
        oMailMan.UnlockComponent(My.Application.gChilkatUnlockCode)
        oMailMan.SmtpHost = GetSetting(strApplication, strSection, "SMTP Server", My.Application.gSMTPServer)
        oMailMan.SmtpPort = CInt(Val(GetSetting(strApplication, strSection, "SMTP Port", CStr(My.Application.gSMTPPort))))
        oMailMan.StartTLS = CBool(frmSSLTLSSMIME.GetValueByName(frmSSLTLSSMIME.gtmSSLTLS_SecureText, "Transport Layer Security (TLS)"))
        oMailMan.SmtpSsl = CBool(frmSSLTLSSMIME.GetValueByName(frmSSLTLSSMIME.gtmSSLTLS_SecureText, "Secure Sockets Layer (SSL)"))
        oMailMan.SmtpUsername = strFrom
        oMailMan.OAuth2AccessToken = oToken.StringOf("access_token")
        oMailMan.SmtpAuthMethod = "XOAUTH2"
        Dim bSent As Boolean = oMailMan.SendEmail(oMail)
        gErrorMessage = If(bSent, "", oMailMan.LastErrorText)
        oMailMan.CloseSmtpConnection()
        Return If(bSent, 0, 2)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        gRecipients.Clear()
        Recipients.Clear()
    End Sub

End Class
