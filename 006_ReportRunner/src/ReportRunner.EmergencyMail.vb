' The helpers of the emergency notification mail (ReportRunner.EmergencyNotification.vb): the log, the program's settings (the product's
' section of the settings file, the SMTP section), the mail object and the signing log. The mail object unlocks with
' the program's own unlock code, as the Chilkat library asks (the stand-in decides).
Partial Module ReportRunner

    ' The settings-file section of the product's own settings.
    Friend ReadOnly Property gstrProductKeyForProgramSettings As String
        Get
            Return My.Application.gProductShortName
        End Get
    End Property

    Friend Sub LogActivity(ByVal strMessage As String)
        jnJNRRLogFileUpdate(strMessage)
    End Sub

    ''' <summary>A setting of the settings file.</summary>
    Friend Function CombN(ByVal strSection As String, ByVal strKey As String) As String
        Return jnGetJNRRSetting(strSection, strKey).Replace("~", "")
    End Function

    Friend Function GetProgramSettings(ByVal strSection As String, ByVal strKey As String, ByVal strDefault As String) As String
        Return IfEmpty(CombN(strSection, strKey), strDefault)
    End Function

    Friend Function GetSecureSetting(ByVal strSection As String, ByVal strKey As String) As String
        Return jnGetJNRRSettingDECRYPTED(strSection, strKey).Replace("~", "")
    End Function

    Friend Function IfEmpty(ByVal strValue As String, ByVal strDefault As String) As String
        Return If(Trim(strValue) = "", strDefault, strValue)
    End Function

    ''' <summary>Unlocks the Chilkat library with the program's unlock code.</summary>
    Friend Sub CheckForCHILKATandUnlock()
        Dim oGlobal As New Chilkat.Global()
        If Not oGlobal.UnlockBundle(gChilkatUnlockCode) Then LogActivity("Emergency Notification System: the mail library is not unlocked")
    End Sub

    Friend Function GetEmptyEmail() As Chilkat.Email
        Return New Chilkat.Email()
    End Function

    Friend Sub DeleteFileWithoutException(ByVal strFile As String)
        Try
            IO.File.Delete(strFile)
        Catch ex As Exception
        End Try
    End Sub

    Friend Function GetEmptyMailman() As Chilkat.MailMan
        Return New Chilkat.MailMan()
    End Function

    ''' <summary>Unlocks the mail object with the program's unlock code.</summary>
    Friend Function ValidEmailFormat(ByVal oMailMan As Chilkat.MailMan, ByVal strUnlockCode As String) As Boolean
        Return oMailMan.UnlockComponent(strUnlockCode)
    End Function

    Friend Function GetSMTPAuthMethod() As String
        Return CombN("SMTP", "AuthMethod")
    End Function

    Friend Function GetSMTPStartTLS() As Boolean
        Return UCase(CombN("SMTP", "StartTLS")) = "TRUE"
    End Function

    Friend Function GetSMTPSsl() As Boolean
        Return UCase(CombN("SMTP", "SSL")) = "TRUE"
    End Function

    Friend Function GetSMTPConnectTimeout() As Integer
        Dim strTimeout As String = CombN("SMTP", "ConnectTimeout")
        Return If(IsNumeric(strTimeout), CInt(strTimeout), 30)
    End Function

    ''' <summary>What is logged about a signed mail: the sender and the signing certificate file.</summary>
    Friend Function GetSigningContext() As String
        Return CombN("SMTP", "CertificateFile")
    End Function

    Friend Sub LogSigningDetails(ByVal strContext As String, ByVal oMail As Chilkat.Email)
        LogActivity("Emergency Notification System: signed by " & oMail.FromAddress & " with " & strContext)
    End Sub

End Module
