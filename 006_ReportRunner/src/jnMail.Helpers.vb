Imports System.IO

' The names the mail module (jnMail.vb, jnMail.ChilkatSmtp.vb) calls: the mail settings in the registry (jnReg), the product
' settings file (jnSettings), the SMTP settings and error texts (jnSMTP), the text helpers (MiscFunctions), and the
' mail report server's values. A Google account (its ID holds strGoogleMailDomain) goes to the Google relay web
' service or refreshes its token through services this program doesn't have here.
Partial Module jnMail

    ''' <summary>The registry section of the mail settings (the options' Mail tab).</summary>
    Friend Const enuMail As String = "Mail"
    Friend Const strGoogleMailDomain As String = "@gmail.com"
    ''' <summary>The name strChilkatForm holds while the options' SMTP page sends a test mail.</summary>
    Friend Const strChilkatFormSMTP As String = "SMTP"
    ''' <summary>The product settings section of the mail options.</summary>
    Friend Const strProductSettingName As String = "Mail"
    Friend Const REPORT_RUNNER_SHORT_NAME As String = "jnrr"
    Friend Const OVERRIDE_REPLY_TO As String = ""

    Friend NotInheritable Class enuProductShortName
        Friend Const CPSPRO As String = "CPSPRO"
    End Class

    ''' <summary>"html" or "text": the body format of the mails.</summary>
    Friend ReadOnly Property strMailFormat As String
        Get
            Return jnSettings.GetSettingValue(strProductSettingName, "MailFormat", "html")
        End Get
    End Property

    Friend ReadOnly Property strMailTextFormat As String
        Get
            Return jnSettings.GetSettingValue(strProductSettingName, "MailTextFormat", "html")
        End Get
    End Property

    ''' <summary>"None" leaves the list of attached files out of the body.</summary>
    Friend ReadOnly Property strMailAttachmentListOption As String
        Get
            Return jnSettings.GetSettingValue(strProductSettingName, "MailAttachmentListOption", "None")
        End Get
    End Property

    Friend ReadOnly Property strChilkatSendTo As String
        Get
            Return jnSettings.GetSettingValue(strProductSettingName, "SendTo", "")
        End Get
    End Property

    ''' <summary>The sender, reply-to and fixed recipient of the mail report server; blank values fall back to the
    ''' mail's own sender.</summary>
    Friend ReadOnly Property MailReportServerID As String
        Get
            Return jnSettings.GetSettingValue(strProductSettingName, "MailReportServerID", "")
        End Get
    End Property

    Friend ReadOnly Property MailReportServerFromName As String
        Get
            Return jnSettings.GetSettingValue(strProductSettingName, "MailReportServerFromName", "")
        End Get
    End Property

    Friend ReadOnly Property MailReportServerReplyTo As String
        Get
            Return jnSettings.GetSettingValue(strProductSettingName, "MailReportServerReplyTo", "")
        End Get
    End Property

    Friend ReadOnly Property MailReportServerTo As String
        Get
            Return jnSettings.GetSettingValue(strProductSettingName, "MailReportServerTo", "")
        End Get
    End Property

    ''' <summary>0 while the program writes no detailed log.</summary>
    Friend ReadOnly Property intProductRunnerLogDetail As Integer
        Get
            Return CInt(Val(jnSettings.GetSettingValue(strProductSettingName, "LogDetail", "0")))
        End Get
    End Property

    Friend Function jnLogText(ByVal strMessage As String) As Boolean
        Return jnLog(strMessage)
    End Function

    Friend Function jnMakeNumeric(ByVal strValue As String) As Integer
        Return CInt(Val(strValue))
    End Function

    ''' <summary>"True", "Yes", "Y" and a number other than 0 are True.</summary>
    Friend Function jnMakeBoolean(ByVal strValue As String) As Boolean
        Dim strTrimmed As String = Trim(strValue).ToUpperInvariant()
        Return strTrimmed = "TRUE" OrElse strTrimmed = "YES" OrElse strTrimmed = "Y" OrElse (IsNumeric(strTrimmed) AndAlso Val(strTrimmed) <> 0)
    End Function

    ''' <summary>A value that holds text and no control characters.</summary>
    Friend Function IsStringSimple(ByVal strValue As String) As Boolean
        Return Not String.IsNullOrWhiteSpace(strValue) AndAlso Not strValue.Any(Function(c) Char.IsControl(c))
    End Function

    Friend Sub jnClearArrayList(ByVal alList As ArrayList)
        alList.Clear()
    End Sub

    Friend Function jnGetIsReturnReceiptRequested() As Boolean
        Return jnMakeBoolean(jnReg.jnGetRegValueString(enuMail, "SMTPReturnReceipt"))
    End Function

    ''' <summary>A header text in RFC 2047 form (UTF-8, base64) when it holds other than ASCII.</summary>
    Friend Function MIMEEncodedString(ByVal strText As String) As String
        If strText Is Nothing OrElse strText.All(Function(c) AscW(c) < 128) Then Return strText
        Return "=?utf-8?B?" & Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(strText)) & "?="
    End Function

    ''' <summary>The mail settings the options write under the program's registry key.</summary>
    Friend NotInheritable Class jnReg
        Friend Shared Function jnGetRegValueString(ByVal strSection As String, ByVal strName As String) As String
            Return GetSetting(Application.ProductName, strSection, strName, "")
        End Function
        Friend Shared Function jnGetRegEncryptedPassword(ByVal strSection As String, ByVal strName As String) As String
            Return DecryptString(GetSetting(Application.ProductName, strSection, strName, ""))
        End Function
    End Class

    ''' <summary>The product's settings file ([section] key=value), with a default for a blank value.</summary>
    Friend NotInheritable Class jnSettings
        ''' <summary>The name the viewer's send-mail window gives strChilkatForm (frmCrystalViewerSendAMail.SendMail.vb).</summary>
        Friend Const ReportRunner As String = "ReportRunner"
        Friend Shared Function GetSettingValue(ByVal strSection As String, ByVal strKey As String, Optional ByVal strDefault As String = "") As String
            Dim strValue As String = Global.Report_Runner.ReportRunner.jnGetJNRRSetting(strSection, strKey)
            Return If(String.IsNullOrEmpty(strValue) OrElse strValue = "~", strDefault, strValue) ' "~" is what the settings read gives for a value not found
        End Function
    End Class

    Friend NotInheritable Class jnSMTP
        Friend Shared Function GetEmailDomainsBatchSMTP() As String
            Return jnSettings.GetSettingValue(strProductSettingName, "BatchEmailAuthorizedDomains", "")
        End Function
        Friend Shared Function GetEmailDomainsWebPortal() As String
            Return jnSettings.GetSettingValue(strProductSettingName, "WebPortalEmailAuthorizedDomains", "")
        End Function
        ''' <summary>The wait before a command-line retry, in milliseconds.</summary>
        Friend Shared Function GetSMTPRetryWait() As String
            Return jnSettings.GetSettingValue(strProductSettingName, "SMTPRetryWait", "5000")
        End Function
        ''' <summary>The last line of the session log that tells of an error, or its last line.</summary>
        Friend Shared Function GetSMTPErrorSummary(ByVal strLog As String) As String
            Dim astrLines As String() = If(strLog, "").Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
            Dim strError As String = astrLines.LastOrDefault(Function(strLine) strLine.IndexOf("error", StringComparison.OrdinalIgnoreCase) >= 0 OrElse strLine.IndexOf("fail", StringComparison.OrdinalIgnoreCase) >= 0)
            Return Trim(If(strError, astrLines.LastOrDefault()))
        End Function
        Friend Shared Function GetSMTPErrorHelp(ByVal strLog As String, ByVal strPort As String, ByVal strUser As String, ByVal strHost As String, ByVal strFrom As String) As String
            If strLog.IndexOf("auth", StringComparison.OrdinalIgnoreCase) >= 0 Then Return "Check the user name (" & strUser & ") and password for " & strHost & "."
            If strLog.IndexOf("connect", StringComparison.OrdinalIgnoreCase) >= 0 Then Return "Check that " & strHost & " accepts connections on port " & strPort & "."
            If strLog.IndexOf("sender", StringComparison.OrdinalIgnoreCase) >= 0 Then Return "Check that " & strHost & " accepts " & strFrom & " as the sender."
            Return ""
        End Function
    End Class

    ''' <summary>A Google account's token file is refreshed by the token utility; nothing here can refresh it.</summary>
    Friend NotInheritable Class jnGoogleMail
        Friend Shared Sub RefreshAccessToken(ByVal strTokenFile As String)
            jnLog("The access token of " & strTokenFile & " is refreshed by the token utility")
        End Sub
    End Class

    ''' <summary>The Google relay web service is not to be had here: a Google account's mail is not sent.</summary>
    Friend NotInheritable Class jnWebServices
        Friend Shared Function SMTP_Relay(ByVal strMailTypeOrNewsletterID As String, ByVal pstrHTMLTextMessage As String, ByVal pstrHeader As String, ByVal pstrFooter As String, ByVal pbIncludeFileAttachmentList As Boolean, ByVal pbZipIt As Boolean, ByVal pstrZipPassword As String, ByVal pstrZipFileNameSaveAs As String, ByVal pbZipDeleteInputFiles As Boolean) As Boolean
            jnLog("The Google mail relay service is not available; the mail of " & strMailID & " was not sent")
            Return False
        End Function
    End Class

    Friend NotInheritable Class MiscFunctions

        ''' <summary>The text without NUL characters ("" for Nothing).</summary>
        Friend Shared Function FixTextNulls(ByVal strText As String) As String
            Return If(strText, "").Replace(ChrW(0), "")
        End Function

        ''' <summary>The numbered field (from 1) of a delimited text, "" when there is no such field.</summary>
        Friend Shared Function GetDelimitedField(ByVal strText As String, ByVal intField As Integer, ByVal strDelimiter As String) As String
            Dim astrFields As String() = If(strText, "").Split({strDelimiter}, StringSplitOptions.None)
            Return If(intField >= 1 AndAlso intField <= astrFields.Length, astrFields(intField - 1), "")
        End Function

        ''' <summary>The entries, each once; a blank entry (a To, CC or BCC box left empty) is no recipient and is left out.</summary>
        Friend Shared Function RemoveDuplicates(ByVal alList As ArrayList, ByVal bIgnoreCase As Boolean) As ArrayList
            Dim alUnique As New ArrayList
            Dim colSeen As New HashSet(Of String)(If(bIgnoreCase, StringComparer.OrdinalIgnoreCase, StringComparer.Ordinal))
            For Each objItem As Object In alList
                If Trim(Convert.ToString(objItem)) <> "" AndAlso colSeen.Add(Convert.ToString(objItem)) Then alUnique.Add(objItem)
            Next
            Return alUnique
        End Function

        Friend Shared Sub SplitToArrayList(ByVal strText As String, ByVal strDelimiter As String, ByVal alList As ArrayList)
            For Each strPart As String In If(strText, "").Split({strDelimiter}, StringSplitOptions.RemoveEmptyEntries)
                If strPart.Trim() <> "" Then alList.Add(strPart.Trim())
            Next
        End Sub

        Friend Shared Function IsValidEmailAddress(ByVal strAddress As String) As Boolean
            Return System.Text.RegularExpressions.Regex.IsMatch(If(strAddress, "").Trim(), "^[^@\s]+@[^@\s]+$")
        End Function

        ''' <summary>The text of an HTML body: tags dropped, line breaks kept, entities decoded.</summary>
        Friend Shared Function HTMLToText(ByVal strHTML As String) As String
            Dim strText As String = System.Text.RegularExpressions.Regex.Replace(If(strHTML, ""), "<(br|/p|/div|/tr)[^>]*>", vbCrLf, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            strText = System.Text.RegularExpressions.Regex.Replace(strText, "<[^>]*>", "")
            Return System.Net.WebUtility.HtmlDecode(strText)
        End Function

        Friend Shared Function ConvertTextToBoolean(ByVal strText As String) As Boolean
            Return jnMakeBoolean(strText)
        End Function

        Friend Shared Function NullToDefault(ByVal strValue As String, ByVal strDefault As String) As String
            Return If(String.IsNullOrEmpty(strValue) OrElse strValue = "~", strDefault, strValue) ' "~" is what the settings read gives for a value not found
        End Function

    End Class

End Module

' The mail sender shows its progress in the SMTP group of the main window (frmMain.grpSMTP.lblSMTPStatus). In the
' editions whose windows open the send-a-mail window (Viewer, Documentor, Master console) that is the window's status
' label.
Partial Public Class frmMAINViewer
    Public ReadOnly Property grpSMTP As Object
        Get
            Return New With {Key .lblSMTPStatus = lblBarStatus}
        End Get
    End Property
End Class

Partial Public Class frmMAINDocumentor
    Public ReadOnly Property grpSMTP As Object
        Get
            Return New With {Key .lblSMTPStatus = lblBarStatus}
        End Get
    End Property
End Class

Partial Public Class frmMAINMireNiaMaster
    Public ReadOnly Property grpSMTP As Object
        Get
            Return New With {Key .lblSMTPStatus = lblBarStatus}
        End Get
    End Property
End Class

Partial Friend Class modCommon
    ''' <summary>True when the text holds the other text (a blank one is held by every text).</summary>
    Friend Shared Function In_String(ByVal strText As String, ByVal strFind As String) As Boolean
        Return InStr(If(strText, ""), If(strFind, "")) > 0
    End Function
End Class

Partial Friend NotInheritable Class jnFile

    Private Shared ReadOnly colTempFiles As New List(Of String)

    ''' <summary>A temporary file the program deletes when it ends.</summary>
    Friend Shared Sub AddTempFile(ByVal strFileName As String)
        SyncLock colTempFiles
            If colTempFiles.Count = 0 Then
                AddHandler AppDomain.CurrentDomain.ProcessExit, Sub(sender, e)
                                                                    For Each strTempFile As String In colTempFiles
                                                                        Try
                                                                            System.IO.File.Delete(strTempFile)
                                                                        Catch ex As Exception
                                                                        End Try
                                                                    Next
                                                                End Sub
            End If
            colTempFiles.Add(strFileName)
        End SyncLock
    End Sub

End Class
