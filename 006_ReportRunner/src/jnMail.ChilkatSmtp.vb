' Sends one report or notification e-mail and returns whether the send succeeded. When the mail ID
' matches the Google mail domain, the whole job goes to jnWebServices.SMTP_Relay. Otherwise a
' Chilkat.Email is built from module-level state: server settings, subject, the To/CC/BCC
' ArrayLists, the file attachment list and the attachment description text. The shared
' jnNetwork.objMailMan is configured for that message, which is then optionally zipped and signed,
' sent in a retry loop and copied to an IMAP folder. Every non-relay path ends by disposing the
' message, closing the SMTP connection and calling jnNetwork.ResetMailMan, in that order.
Imports System.IO

Partial Module jnMail

    ''' <summary>
    ''' strMailTypeOrNewsletterID picks how the body is built. "Normal" joins header, message,
    ''' attachment list and footer; "AutoHTML" or any other value uses the message as the whole HTML
    ''' body and adds images from a folder chosen by that value. The result is True only when
    ''' SendEmail succeeded; a failed IMAP copy afterwards does not change it.
    ''' </summary>
    Public Function Chilkat_SMTP(ByVal strMailTypeOrNewsletterID As String, ByVal pstrHTMLTextMessage As String, ByVal pstrHeader As String, ByVal pstrFooter As String, ByVal pbIncludeFileAttachmentList As Boolean, ByVal pbZipIt As Boolean, ByVal pstrZipPassword As String, ByVal pstrZipFileNameSaveAs As String, ByVal pbZipDeleteInputFiles As Boolean) As Boolean

        ' One index variable is reused in turn by the To, CC, BCC and attachment loops.
        Dim chReceipientCount As Integer

        ' Starts False, so each early Exit Try before the send returns False unless a step has
        ' explicitly set it True.
        Dim bRet As Boolean = False

        ' Tests the lowercased mail ID with ModCommon.In_String against the lowercased Google mail
        ' domain. A match hands every parameter to the relay below and skips all of the Chilkat
        ' code.
        Dim bGoogleMailAccount As Boolean = ModCommon.In_String(strMailID.ToLower(), LCase(strGoogleMailDomain))

        If bGoogleMailAccount Then

            ' The relay result is returned as is. No status label, retry loop, IMAP copy or
            ' mail-object cleanup from this function runs on this path.
            bRet = jnWebServices.SMTP_Relay(strMailTypeOrNewsletterID,
                                            pstrHTMLTextMessage,
                                            pstrHeader,
                                            pstrFooter,
                                            pbIncludeFileAttachmentList,
                                            pbZipIt,
                                            pstrZipPassword,
                                            pstrZipFileNameSaveAs,
                                            pbZipDeleteInputFiles)

        Else

            'html or plain text body
            Dim bUseHTMLBody As Boolean = (strMailFormat.ToLower() = "html")

            'Obtain authorized domains
            strBatchEmailAuthorizedDomains = jnSMTP.GetEmailDomainsBatchSMTP()

            strWebPortalEmailAuthorizedDomains = jnSMTP.GetEmailDomainsWebPortal()

            ' Counts send attempts. It is incremented at the top of each loop pass, so the first
            ' attempt is number 1, and the retry limits below compare against it.
            Dim intRetry As Integer = 0

            jnLog.Log("Chilkat_SMTP started")

            ' Created outside the Try so the Dispose after End Try can always reach it, whether
            ' the block ends normally, by Exit Try or by an exception.
            Dim mailChilkat As New Chilkat.Email

            ' Every failure inside this block leaves by Exit Try or the Catch, so control always
            ' reaches the cleanup steps after End Try.
            Try

                Dim objJSONProperty As Chilkat.JsonObject
                Dim strSettingValue As String
                Dim strAttachmentFileName As String
                Dim strAttachmentFileDescription As String
                Dim strRecipient As String
                Dim strRecipientAddress As String
                Dim strRecipientName As String
                Dim strFileFullPath As String
                Dim strAttachmentDescription As String
                Dim strFileShortName As String
                Dim bSignEmail As Boolean
                ' Holds the wait between retries as text; it is converted with CInt just before
                ' each sleep.
                Dim strRetryWait As String

                'ensure correct mail form
                Dim strTempChilkatForm As String = strChilkatForm.ToLower()

                If strTempChilkatForm = LCase(strChilkatFormSMTP) Then

                    frmMain.grpSMTP.lblSMTPStatus.Text = "Sending e-mail..."

                ElseIf strTempChilkatForm = LCase("Advanced") Then

                    frmMain.grpAdvanced.lblAdvancedStatus.Text = "Sending e-mail..."

                End If

                jnLog.Log("Unlocking the mail component")

                ' The component must unlock before any other mail call. On failure bRet is already
                ' False, so the Exit Try returns False.
                bRet = jnNetwork.objMailMan.UnlockComponent(g.gChilkatUnlockCode)

                If Not bRet Then

                    Exit Try

                End If

                'SMTP session debug log
                If jnSettings.GetSettingValue(strProductSettingName, "SMTPDebugLog") = "1" Then

                    ' The SMTP session log sits next to the product log, with ".log" replaced: for
                    ' example "Runner.log" becomes "Runner_SMTP.log".
                    jnNetwork.objMailMan.DebugLogFilePath = Replace(ReportRunner.strProductLogFileName, ".log", "_SMTP.log")
                    jnNetwork.objMailMan.VerboseLogging = True

                End If

                'init the email code
                strMailServer = MiscFunctions.FixTextNulls(strMailServer)
                strMailID = MiscFunctions.FixTextNulls(strMailID)
                strMailPassword = MiscFunctions.FixTextNulls(strMailPassword)

                ' With AutoFix off, the port, SmtpSsl and StartTLS values set below are used
                ' exactly as configured.
                jnNetwork.objMailMan.AutoFix = False

                'add supplied SMTP values to mail ojbect;  server, port, ssl/tls etc...
                jnNetwork.objMailMan.SmtpHost = strMailServer

                ' This one JSON object is kept for the whole send. The token refresh in the send
                ' loop and the IMAP login clear and reload it.
                objJSONProperty = New Chilkat.JsonObject

                ' For a Google account, strMailID is treated as the path of a JSON file holding an
                ' "access_token". The SMTP user then comes from MailReportServerID and no password
                ' is set.
                If ModCommon.In_String(strMailID.ToLower(), LCase(strGoogleMailDomain)) Then

                    bGoogleMailAccount = True

                    If Not File.Exists(strMailID) Then

                        jnLog.Log("Google mail domain requested for " & strMailID & ", but JSON auth is not defined for this user")

                        bRet = False

                        Exit Try

                    End If

                    ' A file that exists but does not load leaves bRet False from LoadFile, so the
                    ' Exit Try returns False.
                    bRet = objJSONProperty.LoadFile(strMailID)

                    If Not bRet Then

                        jnLog.Log("Google mail domain requested for " & strMailID & ", but the JSON auth file could not be loaded")

                        Exit Try

                    End If

                    jnNetwork.objMailMan.SmtpUsername = MiscFunctions.FixTextNulls(MailReportServerID)
                    ' The token is read once here. It is replaced only when the send loop sees an
                    ' AuthFailure and reloads the refreshed file.
                    jnNetwork.objMailMan.OAuth2AccessToken = objJSONProperty.StringOf("access_token")

                Else

                    ' Other accounts log in with the mail ID and the cleaned password.
                    jnNetwork.objMailMan.SmtpUsername = strMailID
                    jnNetwork.objMailMan.SmtpPassword = strMailPassword

                End If

                jnNetwork.objMailMan.SmtpPort = intPort

                jnNetwork.objMailMan.SmtpSsl = bUseSSL

                jnNetwork.objMailMan.StartTLS = bUseTLS

                jnNetwork.objMailMan.SslAllowedCiphers = strMailSSLTLSAllowedCiphers

                jnNetwork.objMailMan.SslProtocol = strMailSSLTLSProtocol

                ' The subject is cleaned and MIME-encoded for UTF-8.
                strMailSubject = MiscFunctions.FixTextNulls(strMailSubject)

                'encode UTF8 email subject
                strMailSubject = MIMEEncodedString(strMailSubject)

                ' strAppendMessageZeroRecords is appended after encoding, so that suffix goes into
                ' the subject as it stands, without encoding.
                mailChilkat.Subject = strMailSubject & ReportRunner.strAppendMessageZeroRecords

                ' Requests a return receipt only when bReturnReceiptRequested is set.
                mailChilkat.ReturnReceipt = bReturnReceiptRequested

                'Set the Chilkat mail connection reading time out
                jnNetwork.objMailMan.ReadTimeout = intSMTPTimeOutRead

                'Set the Chilkat mail connection connection time out
                jnNetwork.objMailMan.ConnectTimeout = intSMTPTimeOutConnect

                Dim strNotificationSubject As String

                ' Notification reports change the local pbZipIt copy to False (CBool(0)), force an
                ' HTML body (CBool(1)), and replace the subject, which drops the zero-records
                ' suffix. Example: when g.gCurrentXMLFileName is "C:\jobs\a.xml" and exists, the
                ' subject becomes "Notification Report - XML: a.xml"; otherwise it is just
                ' "Notification Report".
                If ReportRunner.bIsANotificationReport Then

                    pbZipIt = CBool(0)

                    bUseHTMLBody = CBool(1)

                    strNotificationSubject = ""

                    If File.Exists(g.gCurrentXMLFileName) Then

                        strNotificationSubject = " - XML: " & Path.GetFileName(g.gCurrentXMLFileName)

                    Else

                        strNotificationSubject = ""

                    End If

                    strNotificationSubject = "Notification Report" & strNotificationSubject

                    mailChilkat.Subject = strNotificationSubject

                End If

                Dim strBurstSubject As String

                ' A burst notification gets the same subject. CC and BCC are cleared here, before
                ' the recipient loops run, so this message carries To recipients only.
                If ReportRunner.bIsANotificationReport And ReportRunner.bIsABurstNotificationReport Then

                    strBurstSubject = ""

                    If File.Exists(g.gCurrentXMLFileName) Then

                        strBurstSubject = " - XML: " & Path.GetFileName(g.gCurrentXMLFileName)

                    Else

                        strBurstSubject = ""

                    End If

                    strBurstSubject = "Notification Report" & strBurstSubject

                    mailChilkat.Subject = strBurstSubject

                    'reset for each burst...
                    strMailArrayListCC.Clear()

                    strMailArrayListBCC.Clear()

                End If

                Dim strBurstExceptionFile As String
                Dim guidFile As Guid

                'add burst exceptions to attached file list
                If ReportRunner.bIsANotificationReport And ReportRunner.bIsABurstNotificationReport And Len(ReportRunner.vBurstExceptions.Trim()) > 0 Then

                    If jnSettings.GetSettingValue(strProductSettingName, "IncludeBurstExceptionsInNotification").ToLower() <> "false" Then

                        Try

                            ' A new GUID gives each exceptions file a unique name in
                            ' g.gTempFolderUnique, such as "BurstExceptions_<guid>.txt".
                            guidFile = Guid.NewGuid()

                            strBurstExceptionFile = g.gTempFolderUnique & "BurstExceptions_" & guidFile.ToString() & ".txt"

                            jnFile.WriteTextFile(strBurstExceptionFile, ReportRunner.vBurstExceptions, False)

                            ' Attachment entries use the form "path|description". The attachment
                            ' loop below splits them and uses the description in the attachment
                            ' list text.
                            strMailArrayListFileAttachments.Add(strBurstExceptionFile & "|Burst Exceptions")

                        Catch ex As Exception

                            ' A failure to write the file is only logged; the e-mail is still
                            ' built and sent without this attachment.
                            jnLog.Log("Error Zipping Burst Exceptions File  " & ex.Message)

                        End Try

                    End If

                End If

                Dim strBurstListFile As String

                'add burst list to attached file list
                If ReportRunner.bIsANotificationReport And ReportRunner.bIsABurstNotificationReport And Len(ReportRunner.vBurstListForNotificationReport.Trim()) > 0 Then

                    If jnSettings.GetSettingValue(strProductSettingName, "IncludeBurstListInNotification").ToLower() <> "false" Then

                        Try

                            guidFile = Guid.NewGuid()

                            strBurstListFile = g.gTempFolderUnique & "BurstList_" & guidFile.ToString() & ".txt"

                            jnFile.WriteTextFile(strBurstListFile, ReportRunner.vBurstListForNotificationReport, False)

                            ' Added with the description "Burst List", which appears in the
                            ' attachment list text below.
                            strMailArrayListFileAttachments.Add(strBurstListFile & "|Burst List")

                        Catch ex As Exception

                            jnLog.Log("Error Zipping Burst Product Statistics  " & ex.Message)

                        End Try

                    End If

                End If

                'add the product log to the notification
                If ReportRunner.bIsANotificationReport Then

                    If jnSettings.GetSettingValue(strProductSettingName, "IncludeLogInNotification").ToLower() <> "false" Then

                        If intProductRunnerLogDetail = 0 Then

                            If jnSettings.GetSettingValue(strProductSettingName, "IncludeLogWhenNotLogging").ToLower() = "false" Then

                                strMailArrayListFileAttachments.Add(ReportRunner.strProductLogFileName & "|Log File")

                            End If

                        Else

                            ' With any nonzero log detail level, the log file is attached under
                            ' the description "Log File".
                            strMailArrayListFileAttachments.Add(ReportRunner.strProductLogFileName & "|Log File")

                        End If

                    End If

                End If

                ' For the Report Runner product, the sender and reply-to come from
                ' strMailFromAddress and strMailFromName, and strChilkatSendTo is added as a To
                ' address with an empty name.
                If g.gProductShortName.ToLower() = REPORT_RUNNER_SHORT_NAME Then

                    mailChilkat.FromAddress = MiscFunctions.FixTextNulls(strMailFromAddress)
                    mailChilkat.FromName = strMailFromName
                    mailChilkat.ReplyTo = mailChilkat.FromAddress

                    ' When the mail ID equals OVERRIDE_REPLY_TO, only the From address becomes the
                    ' mail ID. ReplyTo keeps the configured from-address set just above.
                    If strMailID = OVERRIDE_REPLY_TO Then

                        mailChilkat.FromAddress = strMailID

                    End If

                    mailChilkat.AddTo("",
                                      strChilkatSendTo)

                Else

                    ' Other products use the MailReportServer values. Each of From address, From
                    ' name and ReplyTo falls back when blank after trimming: From to
                    ' strMailFromAddress, name to strMailFromName, ReplyTo to the chosen From
                    ' address.
                    mailChilkat.FromAddress = MiscFunctions.FixTextNulls(MailReportServerID)

                    If mailChilkat.FromAddress.Trim() = "" Then

                        mailChilkat.FromAddress = strMailFromAddress

                    End If

                    mailChilkat.FromName = MiscFunctions.FixTextNulls(MailReportServerFromName)

                    If mailChilkat.FromName.Trim() = "" Then

                        mailChilkat.FromName = strMailFromName

                    End If

                    mailChilkat.ReplyTo = MiscFunctions.FixTextNulls(MailReportServerReplyTo)

                    If mailChilkat.ReplyTo.Trim() = "" Then

                        mailChilkat.ReplyTo = mailChilkat.FromAddress

                    End If

                    mailChilkat.AddTo("",
                                      MailReportServerTo)

                End If

                ' The From name is MIME-encoded after either branch has chosen it, so it is also
                ' logged below in encoded form.
                mailChilkat.FromName = MIMEEncodedString(mailChilkat.FromName)

                mailChilkat.Charset = "utf-8"

                jnLog.Log("SMTP Host: " & jnNetwork.objMailMan.SmtpHost)

                jnLog.Log("SMTP User: " & jnNetwork.objMailMan.SmtpUsername)

                ' The password itself is never logged. With LogSMTPPassword set to "true", the log
                ' only says whether the mail object's password equals g.gSMTPPassword.
                If jnSettings.GetSettingValue(strProductSettingName, "LogSMTPPassword").ToLower() = LCase("True") Then

                    If jnNetwork.objMailMan.SmtpPassword = g.gSMTPPassword Then

                        jnLog.Log("SMTP Password: ********")

                    Else

                        jnLog.Log("SMTP Password: differs from the saved password")

                    End If

                Else

                    jnLog.Log("SMTP Password: ********")

                End If

                jnLog.Log("SMTP Port: " & CStr(jnNetwork.objMailMan.SmtpPort))

                ' bSetting is reused for both flags, only to turn them into text for the log.
                Dim bSetting As Boolean = jnNetwork.objMailMan.SmtpSsl

                jnLog.Log("SMTP SSL: " & bSetting.ToString())

                bSetting = jnNetwork.objMailMan.StartTLS

                jnLog.Log("SMTP StartTLS: " & bSetting.ToString())

                jnLog.Log("Subject: " & mailChilkat.Subject)

                jnLog.Log("From: " & mailChilkat.FromAddress)

                jnLog.Log("From Name: " & mailChilkat.FromName)

                jnLog.Log("Charset: " & mailChilkat.Charset)

                jnLog.Log("Reply To: " & mailChilkat.ReplyTo)

                strSettingValue = ""

                strAttachmentFileName = ""

                strAttachmentFileDescription = ""

                'configured SMTP attachments
                If ReportRunner.bIsANotificationReport = False And ReportRunner.bIsABurstNotificationReport = False Then

                    jnLog.Log("Reading the configured SMTP attachments")

                    ' Reads "Attachment1" to "Attachment99" from the "SMTP Attachments" section,
                    ' each as "path|description". Empty slots below 10 are skipped, but the first
                    ' empty slot at 10 or above ends the scan. Example: an empty Attachment3 is
                    ' passed over, while an empty Attachment12 stops the loop, so Attachment13 is
                    ' never read.
                    For intAttachmentNumber As Integer = 1 To 99

                        strSettingValue = jnSettings.GetSettingValue("SMTP Attachments", "Attachment" & intAttachmentNumber.ToString(), "")

                        If strSettingValue <> "" Then

                            strAttachmentFileName = MiscFunctions.GetDelimitedField(strSettingValue, 1, "|")

                            strAttachmentFileDescription = MiscFunctions.GetDelimitedField(strSettingValue, 2, "|")

                            strAttachmentFileName = MiscFunctions.FixTextNulls(strAttachmentFileName)

                            strAttachmentFileDescription = MiscFunctions.FixTextNulls(strAttachmentFileDescription)

                            ' Only files that exist when this runs are put on the attachment list
                            ' here.
                            If File.Exists(strAttachmentFileName) Then

                                jnLog.Log("Configured attachment " & intAttachmentNumber.ToString() & " = " & strAttachmentFileName)

                                ' A blank description stores the bare path without "|". The
                                ' attachment loop then lists the file by its name only.
                                If strAttachmentFileDescription.Trim() <> "" Then

                                    strMailArrayListFileAttachments.Add(strAttachmentFileName & "|" & strAttachmentFileDescription)

                                Else

                                    strMailArrayListFileAttachments.Add(strAttachmentFileName)

                                End If

                            Else

                                ' Unless bNoFailOnMissingFileAttachments is set, one missing
                                ' configured file aborts the whole send with False.
                                If Not ReportRunner.bNoFailOnMissingFileAttachments Then

                                    jnLog.Log("Configured attachment " & intAttachmentNumber.ToString() & " = " & strAttachmentFileName & " was not found; the e-mail is not sent")

                                    bRet = False

                                    Exit Try

                                End If

                                jnLog.Log("Configured attachment " & intAttachmentNumber.ToString() & " = " & strAttachmentFileName & " was not found; continuing without it")

                            End If

                        ElseIf intAttachmentNumber >= 10 Then

                            jnLog.Log("No more configured attachments after number " & intAttachmentNumber.ToString())

                            Exit For

                        End If

                    Next

                    jnLog.Log("Finished reading the configured SMTP attachments")

                Else

                    jnLog.Log("Configured SMTP attachments are not sent with notification reports")

                End If

                strRecipient = ""

                strRecipientAddress = ""

                strRecipientName = ""

                ' The zip settings are prepared before the attachment loop, which collects the
                ' paths into jnZip.strZipArrayListFiles. ZipFiles runs after the body is built.
                ' Notification reports never zip, because pbZipIt was cleared above.
                If pbZipIt Then

                    jnLog.Log("Zipping the file attachments")

                    jnZip.ZipInitialize()

                    jnZip.strZipPassword = pstrZipPassword

                    jnZip.strZipFileNameSaveAs = pstrZipFileNameSaveAs

                    jnZip.bZipDeleteInputFiles = pbZipDeleteInputFiles

                End If

                'To recipients
                strMailArrayListTo = MiscFunctions.RemoveDuplicates(strMailArrayListTo, True)

                jnLog.Log("To recipients: " & strMailArrayListTo.Count.ToString())

                Dim arrToList As ArrayList

                For chReceipientCount = 0 To strMailArrayListTo.Count - 1

                    strRecipient = MiscFunctions.FixTextNulls(strMailArrayListTo(chReceipientCount).ToString())

                    arrToList = New ArrayList

                    arrToList.Clear()

                    MiscFunctions.SplitToArrayList(strRecipient, ";", arrToList)

                    If arrToList.Count = 0 Then

                        arrToList.Add(strRecipient)

                    End If

                    For intRecipientIndex As Integer = 0 To arrToList.Count - 1

                        strRecipient = arrToList(intRecipientIndex).ToString()

                        jnLog.Log("Adding To: " & strRecipient)

                        strRecipientAddress = ""

                        strRecipientName = ""

                        If strRecipient.Contains("|") Then

                            strRecipientAddress = MiscFunctions.GetDelimitedField(strRecipient, 1, "|").Trim()

                            strRecipientName = MiscFunctions.GetDelimitedField(strRecipient, 2, "|").Trim()

                            ' Names are MIME-encoded like the subject and From name; addresses are
                            ' only trimmed.
                            strRecipientName = MIMEEncodedString(strRecipientName)

                        Else

                            strRecipientAddress = strRecipient.Trim()

                        End If

                        ' A single invalid address aborts the whole send with False; it is not
                        ' just skipped.
                        If MiscFunctions.IsValidEmailAddress(strRecipientAddress) Then

                            mailChilkat.AddTo(strRecipientName, strRecipientAddress)

                        Else

                            bRet = False

                            Exit Try

                        End If

                    Next

                    arrToList = Nothing

                Next

                'CC recipients
                strMailArrayListCC = MiscFunctions.RemoveDuplicates(strMailArrayListCC, True)

                jnLog.Log("CC recipients: " & strMailArrayListCC.Count.ToString())

                Dim arrCCList As ArrayList

                For chReceipientCount = 0 To strMailArrayListCC.Count - 1

                    strRecipient = MiscFunctions.FixTextNulls(strMailArrayListCC(chReceipientCount).ToString())

                    arrCCList = New ArrayList

                    arrCCList.Clear()

                    MiscFunctions.SplitToArrayList(strRecipient, ";", arrCCList)

                    If arrCCList.Count = 0 Then

                        arrCCList.Add(strRecipient)

                    End If

                    For intRecipientIndex As Integer = 0 To arrCCList.Count - 1

                        strRecipient = arrCCList(intRecipientIndex).ToString()

                        jnLog.Log("Adding CC: " & strRecipient)

                        strRecipientAddress = ""

                        strRecipientName = ""

                        If strRecipient.Contains("|") Then

                            strRecipientAddress = MiscFunctions.GetDelimitedField(strRecipient, 1, "|").Trim()

                            strRecipientName = MiscFunctions.GetDelimitedField(strRecipient, 2, "|").Trim()

                            strRecipientName = MIMEEncodedString(strRecipientName)

                        Else

                            strRecipientAddress = strRecipient.Trim()

                        End If

                        If MiscFunctions.IsValidEmailAddress(strRecipientAddress) Then

                            mailChilkat.AddCC(strRecipientName, strRecipientAddress)

                        Else

                            bRet = False

                            Exit Try

                        End If

                    Next

                    arrCCList = Nothing

                Next

                'BCC recipients
                strMailArrayListBCC = MiscFunctions.RemoveDuplicates(strMailArrayListBCC, True)

                jnLog.Log("BCC recipients: " & strMailArrayListBCC.Count.ToString())

                Dim arrBCCList As ArrayList

                For chReceipientCount = 0 To strMailArrayListBCC.Count - 1

                    strRecipient = MiscFunctions.FixTextNulls(strMailArrayListBCC(chReceipientCount).ToString())

                    arrBCCList = New ArrayList

                    arrBCCList.Clear()

                    MiscFunctions.SplitToArrayList(strRecipient, ";", arrBCCList)

                    If arrBCCList.Count = 0 Then

                        arrBCCList.Add(strRecipient)

                    End If

                    For intRecipientIndex As Integer = 0 To arrBCCList.Count - 1

                        strRecipient = arrBCCList(intRecipientIndex).ToString()

                        jnLog.Log("Adding BCC: " & strRecipient)

                        strRecipientAddress = ""

                        strRecipientName = ""

                        If strRecipient.Contains("|") Then

                            strRecipientAddress = MiscFunctions.GetDelimitedField(strRecipient, 1, "|").Trim()

                            strRecipientName = MiscFunctions.GetDelimitedField(strRecipient, 2, "|").Trim()

                            strRecipientName = MIMEEncodedString(strRecipientName)

                        Else

                            strRecipientAddress = strRecipient.Trim()

                        End If

                        If MiscFunctions.IsValidEmailAddress(strRecipientAddress) Then

                            mailChilkat.AddBcc(strRecipientName, strRecipientAddress)

                        Else

                            bRet = False

                            Exit Try

                        End If

                    Next

                    arrBCCList = Nothing

                Next

                'add attachments to mail mesage
                strAttachMentFileName = ""

                strFileFullPath = ""

                strAttachmentDescription = ""

                strFileShortName = ""

                ' Each attachment entry is either "path|description" or a bare path. Each one also
                ' appends a line to the shared strMailFileAttachmentsDescription, which this loop
                ' adds to and never clears. Example: "C:\out\r.pdf|Sales" adds "   - Sales
                ' (r.pdf)", ending with "<br />" for HTML bodies and a CRLF for text.
                jnLog.Log("File attachments: " & strMailArrayListFileAttachments.Count.ToString())

                For chReceipientCount = 0 To strMailArrayListFileAttachments.Count - 1

                    strAttachMentFileName = strMailArrayListFileAttachments(chReceipientCount).ToString()

                    jnLog.Log("Attachment: " & strAttachMentFileName)

                    strFileFullPath = ""

                    strAttachmentDescription = ""

                    If strAttachMentFileName.Contains("|") Then

                        strFileFullPath = MiscFunctions.GetDelimitedField(strAttachMentFileName, 1, "|").Trim()

                        strAttachmentDescription = MiscFunctions.GetDelimitedField(strAttachMentFileName, 2, "|").Trim()

                        If bUseHTMLBody Then

                            strMailFileAttachmentsDescription = strMailFileAttachmentsDescription & "   - " & strAttachmentDescription & " (" & Path.GetFileName(strFileFullPath) & ")<br />"

                        Else

                            strMailFileAttachmentsDescription = strMailFileAttachmentsDescription & "   - " & strAttachmentDescription & " (" & Path.GetFileName(strFileFullPath) & ")" & vbCrLf

                        End If

                    Else

                        strFileFullPath = strAttachMentFileName.Trim()

                        If bUseHTMLBody Then

                            strMailFileAttachmentsDescription = strMailFileAttachmentsDescription & "   - " & Path.GetFileName(strFileFullPath) & "<br />"

                        Else

                            strMailFileAttachmentsDescription = strMailFileAttachmentsDescription & "   - " & Path.GetFileName(strFileFullPath) & vbCrLf

                        End If

                    End If

                    'check to see if the file exists
                    If Not File.Exists(strFileFullPath) Then

                        jnLog.Log("File not Found!, Skipping the File Attachment " & strFileFullPath & " (check the attachment path)")

                    Else

                        jnLog.Log("Sending File By SMTP " & strFileFullPath & " - file found")

                    End If

                    ' When zipping, the file is only collected here; the single zip archive is
                    ' attached after the body is built.
                    If pbZipIt Then

                        jnLog.Log("Adding Zipped Product Input File to MailAttachments " & pstrZipFileNameSaveAs)

                        jnZip.strZipArrayListFiles.Add(strFileFullPath)

                    Else

                        ' Without zipping, each file is attached directly and the body is emptied
                        ' again. The body is rebuilt from scratch after this loop.
                        mailChilkat.AddFileAttachment(strFileFullPath)

                        mailChilkat.Body = Trim("")

                        mailChilkat.SetTextBody("", "text/plain")

                    End If

                Next

                ' The body starts empty before composition, so each later part appends only to
                ' what this function has added.
                mailChilkat.Body = Trim("")

                ' For "Normal" mail the parts are added in this order: header, message, attachment
                ' list, footer. Every later part reads the current body back and appends to it, so
                ' reordering these blocks reorders the e-mail.
                If strMailTypeOrNewsletterID = "Normal" Then

                    'header
                    If pstrHeader.Trim() <> "" Then

                        ' The header is set rather than appended, so it always begins the body.
                        ' When it is blank, the message is appended to the empty body.
                        If bUseHTMLBody Then

                            mailChilkat.SetHtmlBody(pstrHeader.Trim() & "<br /><br />")

                        Else

                            mailChilkat.SetTextBody(pstrHeader.Trim() & vbCrLf & vbCrLf, "text/plain")

                        End If

                    End If

                    ' With strMailTextFormat "text", the message is converted from HTML to text
                    ' before it is added, even if the body format is HTML.
                    If strMailTextFormat = "text" Then

                        pstrHTMLTextMessage = MiscFunctions.HTMLToText(pstrHTMLTextMessage)

                    End If

                    'message
                    If pstrHTMLTextMessage.Trim() <> "" Then

                        If bUseHTMLBody Then

                            mailChilkat.SetHtmlBody(mailChilkat.GetHtmlBody() & pstrHTMLTextMessage & "<br />")

                        Else

                            mailChilkat.SetTextBody(mailChilkat.GetPlainTextBody() & pstrHTMLTextMessage.Trim() & vbCrLf & vbCrLf, "text/plain")

                        End If

                    End If

                    'list of attached files
                    If pbIncludeFileAttachmentList And strMailAttachmentListOption <> "None" Or ReportRunner.bIsANotificationReport Then

                        If strMailFileAttachmentsDescription.Trim() <> "" Then

                            If bUseHTMLBody Then

                                mailChilkat.SetHtmlBody(mailChilkat.GetHtmlBody() & strMailFileAttachmentsDescription & "<br />")

                            Else

                                mailChilkat.SetTextBody(mailChilkat.GetPlainTextBody() & strMailFileAttachmentsDescription.Trim() & vbCrLf, "text/plain")

                            End If

                        End If

                    End If

                    'footer
                    If pstrFooter.Trim() <> "" Then

                        If bUseHTMLBody Then

                            mailChilkat.SetHtmlBody(mailChilkat.GetHtmlBody() & pstrFooter.Trim() & "<br />")

                        Else

                            mailChilkat.SetTextBody(mailChilkat.GetPlainTextBody() & pstrFooter.Trim() & vbCrLf, "text/plain")

                        End If

                    End If

                Else

                    'newsletter with related images
                    mailChilkat.SetHtmlBody(pstrHTMLTextMessage)

                    Dim strImageFolder As String

                    Dim bImagesAdded As Boolean = False

                    Try

                        strImageFolder = ""

                        If strMailTypeOrNewsletterID = "AutoHTML" Then

                            strImageFolder = strTempDirectoryForAutoHTMLImages

                        Else

                            ' A newsletter ID picks its own image folder under g.gAppDataFolder,
                            ' for example "<AppData>\Newsletters\<id>\Images\".
                            strImageFolder = g.gAppDataFolder & "\Newsletters\" & strMailTypeOrNewsletterID & "\Images\"

                        End If

                        ' A missing folder adds no images and still lets the send go on, because
                        ' bImagesAdded is set True after this block.
                        If Directory.Exists(strImageFolder) Then

                            jnLog.Log("Adding the related images")

                            For Each strImageFile As String In Directory.GetFiles(strImageFolder)

                                If ModCommon.In_String(".jpg.jpeg.gif.png.bmp", Path.GetExtension(strImageFile).ToLower()) Then

                                    strFileShortName = Path.GetFileName(strImageFile)

                                    If Not mailChilkat.AddRelatedFile2(strImageFolder & strFileShortName, "images/" & strFileShortName) Then

                                        ' A failed AddRelatedFile2 skips the line that sets
                                        ' bImagesAdded, so the check below aborts the send.
                                        Exit Try

                                    End If

                                End If

                            Next

                        End If

                        bImagesAdded = True

                    Catch ex As Exception

                        jnLog.Log("Error adding the related images: " & ex.Message)

                    End Try

                    ' The log names the last image file handled, which is the one that failed when
                    ' AddRelatedFile2 returned False.
                    If Not bImagesAdded Then

                        jnLog.Log("Unable to add the related image " & strFileShortName)

                        bRet = False

                        Exit Try

                    End If

                End If

                'zip file attachment code
                If pbZipIt Then

                    ' ZipFiles builds the archive from the collected paths. The archive is
                    ' attached by its save-as path and registered with jnFile.AddTempFile; a zip
                    ' failure aborts the send with False.
                    If jnZip.ZipFiles() Then

                        jnLog.Log("Attaching the zip file")

                        mailChilkat.AddFileAttachment(pstrZipFileNameSaveAs)

                        jnFile.AddTempFile(pstrZipFileNameSaveAs)

                    Else

                        jnLog.Log("Unable to zip the file attachments; the e-mail is not sent")

                        bRet = False

                        Exit Try

                    End If

                End If

                'signed e-mail
                bSignEmail = False

                ' Any exception while reading or converting the SignEmail setting falls back to an
                ' unsigned e-mail.
                Try

                    bSignEmail = MiscFunctions.ConvertTextToBoolean(jnSettings.GetSettingValue(strProductSettingName, "SignEmail"))

                Catch ex As Exception

                    bSignEmail = False

                End Try

                Dim objCertStore As Chilkat.CertStore
                Dim objCert As Chilkat.Cert

                If bSignEmail Then

                    jnLog.Log("Signing the e-mail")

                    mailChilkat.SendSigned = True

                    jnLog.Log("Loading the signing certificate")

                    objCertStore = New Chilkat.CertStore

                    ' The PFX path and password come from settings, with missing values defaulting
                    ' to "". A load failure aborts the send.
                    bRet = objCertStore.LoadPfxFile(MiscFunctions.NullToDefault(jnSettings.GetSettingValue(strProductSettingName, "SigningCertificateFile"), ""),
                                                    MiscFunctions.NullToDefault(jnSettings.GetSettingValue(strProductSettingName, "SigningCertificatePassword"), ""))

                    If Not bRet Then

                        jnLog.Log("Unable to load the signing certificate: " & objCertStore.LastErrorText)

                        bRet = False

                        Exit Try

                    End If

                    jnLog.Log("Finding the signing certificate")

                    ' The certificate is matched by its subject e-mail against the From address
                    ' chosen above, so the From address must equal that address for signing to
                    ' work.
                    objCert = objCertStore.FindCertBySubjectE(mailChilkat.FromAddress)

                    If objCert Is Nothing Then

                        jnLog.Log("Signing certificate not found: " & objCertStore.LastErrorText)

                        bRet = False

                        Exit Try

                    End If

                    jnLog.Log("Setting the signing certificate")

                    ' The certificate is attached to the message here, before the send; SendSigned
                    ' was set at the start of this block.
                    mailChilkat.SetSigningCert(objCert)

                    jnLog.Log("Rendering the signed e-mail")

                    Dim strSignedMime As String = jnNetwork.objMailMan.RenderToMime(mailChilkat)

                    jnLog.Log("Signed e-mail rendered")

                Else

                    jnLog.Log("The e-mail is not signed")

                End If

                ' Refresh forces the label to repaint now, since the send below blocks the calling
                ' thread.
                strTempChilkatForm = strChilkatForm.ToLower()

                If strTempChilkatForm = LCase(strChilkatFormSMTP) Then

                    frmMain.grpSMTP.lblSMTPStatus.Text = "Sending e-mail..."
                    frmMain.grpSMTP.lblSMTPStatus.Refresh()

                ElseIf strTempChilkatForm = LCase("Advanced") Then

                    frmMain.grpAdvanced.lblAdvancedStatus.Text = "Sending e-mail..."
                    frmMain.grpAdvanced.lblAdvancedStatus.Refresh()

                End If

                jnLog.Log("Sending the e-mail")

                ' The wait is in milliseconds, going by the log and status text that use it.
                strRetryWait = jnSMTP.GetSMTPRetryWait()

                ' Counting attachments is for the log only, so an exception here is logged and the
                ' send goes on.
                Try

                    If mailChilkat.NumAttachments > 0 Then

                        jnLog.Log("Number of attachments: " & mailChilkat.NumAttachments.ToString())

                    Else

                        jnLog.Log("No attachments")

                    End If

                Catch ex As Exception

                    jnLog.Log("Error counting the attachments: " & ex.Message)

                End Try

                ' Set only when the retry limit ends the loop. It lets the final failure block
                ' skip its diagnostics, which the loop has already logged before each wait.
                Dim bRetriesExceeded As Boolean = False

                'send resend loop
                Do

                    intRetry += 1

                    jnLog.Log("Send attempt " & intRetry.ToString())

                    bRet = jnNetwork.objMailMan.SendEmail(mailChilkat)

                    If bRet Then

                        Exit Do

                    End If

                    'expired access token
                    If jnNetwork.objMailMan.SmtpFailReason.ToLower() = LCase("AuthFailure") Then

                        jnLog.Log("Refreshing the OAuth2 access token for " & strMailID)

                        jnGoogleMail.RefreshAccessToken(strMailID)

                        objJSONProperty.Clear()

                        bRet = objJSONProperty.LoadFile(strMailID)

                        If Not bRet Then

                            jnLog.Log("Google mail domain requested for " & strMailID & ", but the JSON auth file could not be loaded")

                            ' Even when the reload fails, the first failure gets one more attempt,
                            ' using the token that is already set.
                            If intRetry <= 1 Then

                                jnLog.Log("Retrying the send with a refreshed access token")

                                Continue Do

                            End If

                            bRet = False

                            Exit Try

                        End If

                        jnNetwork.objMailMan.OAuth2AccessToken = objJSONProperty.StringOf("access_token")

                        If intRetry <= 1 Then

                            jnLog.Log("Retrying the send with a refreshed access token")

                            Continue Do

                        End If

                        bRet = False

                        Exit Try

                    End If

                    ' Interactive runs make one attempt only; bRetriesExceeded stays False, so the
                    ' full diagnostics below are logged.
                    If Not g.gbRunningCommandLine Then

                        Exit Do

                    End If

                    ' Example with intSMTPErrorRetries = 3: attempts 1 to 3 each fail and wait,
                    ' attempt 4 fails, and 4 > 3 ends the loop. That allows up to one more attempt
                    ' than the retry count. With 0, the first failure ends it.
                    If intRetry > intSMTPErrorRetries Then

                        bRetriesExceeded = True

                        Exit Do

                    End If

                    jnLog.Log("SMTP System Enhanced Retry Subroutine activated; waiting " & strRetryWait & " ms before the next attempt")

                    jnLog.Log("Attempting to reconnect to mail server.  " & jnNetwork.objMailMan.SmtpFailReason)

                    ' Before each wait, the failure-code list, an error summary and the full
                    ' LastErrorText are logged.
                    jnLog.Log(jnNetwork.strChilkatSMTPFailureCodeList)

                    jnLog.Log("SMTP error: " & jnSMTP.GetSMTPErrorSummary(jnNetwork.objMailMan.LastErrorText))

                    jnLog.Log(jnNetwork.objMailMan.LastErrorText)

                    strTempChilkatForm = strChilkatForm.ToLower()

                    If strTempChilkatForm = LCase(strChilkatFormSMTP) Then

                        frmMain.grpSMTP.lblSMTPStatus.Text = "Waiting " & strRetryWait & " ms to retry..."
                        frmMain.grpSMTP.lblSMTPStatus.Refresh()

                    ElseIf strTempChilkatForm = LCase("Advanced") Then

                        frmMain.grpAdvanced.lblAdvancedStatus.Text = "Waiting " & strRetryWait & " ms to retry..."
                        frmMain.grpAdvanced.lblAdvancedStatus.Refresh()

                    End If

                    ' Blocks the calling thread for the wait. Text that CInt cannot convert
                    ' throws, which the outer Catch turns into a False result.
                    Threading.Thread.Sleep(CInt(strRetryWait))

                    strTempChilkatForm = strChilkatForm.ToLower()

                    If strTempChilkatForm = LCase(strChilkatFormSMTP) Then

                        frmMain.grpSMTP.lblSMTPStatus.Text = "Retrying e-mail..."
                        frmMain.grpSMTP.lblSMTPStatus.Refresh()

                    ElseIf strTempChilkatForm = LCase("Advanced") Then

                        frmMain.grpAdvanced.lblAdvancedStatus.Text = "Retrying e-mail..."
                        frmMain.grpAdvanced.lblAdvancedStatus.Refresh()

                    End If

                    jnLog.Log("Retrying the send")

                Loop

                ' bRet here is the result of the last SendEmail call, since each early exit from
                ' the loop above leaves the Try instead.
                If bRet Then

                    jnLog.Log("Sent Mail to Mail Server Successfully")

                    strTempChilkatForm = strChilkatForm.ToLower()

                    If strTempChilkatForm = LCase(strChilkatFormSMTP) Then

                        frmMain.grpSMTP.lblSMTPStatus.Text = "E-mail sent"
                        frmMain.grpSMTP.lblSMTPStatus.Refresh()

                    ElseIf strTempChilkatForm = LCase("Advanced") Then

                        frmMain.grpAdvanced.lblAdvancedStatus.Text = "E-mail sent"
                        frmMain.grpAdvanced.lblAdvancedStatus.Refresh()

                    End If

                ElseIf Not bRetriesExceeded Then

                    jnLog.Log("Send failed: " & jnNetwork.objMailMan.SmtpFailReason)

                    jnLog.Log(jnNetwork.strChilkatSMTPFailureCodeList)

                    Dim strLastError As String = jnNetwork.objMailMan.LastErrorText

                    Dim strErrorHelp As String = jnSMTP.GetSMTPErrorHelp(strLastError,
                                                                         jnNetwork.objMailMan.SmtpPort.ToString(),
                                                                         jnNetwork.objMailMan.SmtpUsername,
                                                                         jnNetwork.objMailMan.SmtpHost,
                                                                         mailChilkat.FromAddress)

                    If strErrorHelp <> "" Then

                        jnLog.Log("Suggestion: " & strErrorHelp)

                    End If

                    jnLog.Log("SMTP error: " & jnSMTP.GetSMTPErrorSummary(jnNetwork.objMailMan.LastErrorText))

                    jnLog.Log(jnNetwork.objMailMan.LastErrorText)

                    strTempChilkatForm = strChilkatForm.ToLower()

                    ' Unlike the other status updates, any form value other than "Advanced"
                    ' updates the SMTP label here.
                    If strTempChilkatForm = LCase("Advanced") Then

                        frmMain.grpAdvanced.lblAdvancedStatus.Text = "E-mail failed"
                        frmMain.grpAdvanced.lblAdvancedStatus.Refresh()

                    Else

                        frmMain.grpSMTP.lblSMTPStatus.Text = "E-mail failed"
                        frmMain.grpSMTP.lblSMTPStatus.Refresh()

                    End If

                End If

                'save a copy to the IMAP folder
                If bRet And strIMAPServer <> "" And strIMAPBox <> "" Then

                    jnLog.Log("Saving a copy to the IMAP folder")

                    jnLog.Log("IMAP server: " & strIMAPServer)

                    jnLog.Log("IMAP port: " & intIMAPPort.ToString())

                    jnLog.Log("IMAP folder: " & strIMAPBox)

                    ' IMAP logs in with the same user name and password already on the SMTP mail
                    ' object.
                    jnLog.Log("IMAP user: " & jnNetwork.objMailMan.SmtpUsername)

                    If jnSettings.GetSettingValue(strProductSettingName, "LogSMTPPassword").ToLower() = LCase("True") Then

                        If jnNetwork.objMailMan.SmtpPassword = g.gSMTPPassword Then

                            jnLog.Log("IMAP password: ********")

                        Else

                            jnLog.Log("IMAP password: differs from the saved password")

                        End If

                    Else

                        jnLog.Log("IMAP password: ********")

                    End If

                    Dim objImap As New Chilkat.Imap

                    ' The IMAP component needs its own unlock with the same code before it can
                    ' connect.
                    If Not objImap.UnlockComponent(g.gChilkatUnlockCode) Then

                        jnLog.Log("Unable to unlock the IMAP component: " & objImap.LastErrorText)

                        jnLog.Log("The copy was not saved to the IMAP folder")

                        Exit Try

                    End If

                    objImap.Port = intIMAPPort

                    ' Port 993 uses implicit SSL, port 143 uses StartTLS, and any other port
                    ' connects without either.
                    Select Case objImap.Port

                        Case 993

                            objImap.Ssl = True

                        Case 143

                            objImap.StartTls = True

                        Case Else

                            objImap.StartTls = False

                            objImap.Ssl = False

                    End Select

                    jnLog.Log("Connecting to the IMAP server")

                    If Not objImap.Connect(strIMAPServer) Then

                        jnLog.Log("IMAP connect failed: " & objImap.LastErrorText)

                        jnLog.Log("The copy was not saved to the IMAP folder")

                        Exit Try

                    End If

                    jnLog.Log("Logging in to the IMAP server")

                    ' The JSON object is cleared so only the token loaded for IMAP below is used
                    ' for this login.
                    objJSONProperty.Clear()

                    If ModCommon.In_String(strMailID, LCase(strGoogleMailDomain)) Then

                        bGoogleMailAccount = True

                        If Not File.Exists(strMailID) Then

                            jnLog.Log("Google mail domain requested for IMAP user " & strMailID & ", but JSON auth is not defined for this user")

                            jnLog.Log("The copy was not saved to the IMAP folder")

                            Exit Try

                        End If

                        If Not objJSONProperty.LoadFile(strMailID) Then

                            jnLog.Log("Google mail domain requested for IMAP user " & strMailID & ", but the JSON auth file could not be loaded")

                            jnLog.Log("The copy was not saved to the IMAP folder")

                            Exit Try

                        End If

                        ' Google accounts log in with XOAUTH2, passing the stored access token as
                        ' the credential.
                        objImap.AuthMethod = "XOAUTH2"

                        ' When the login fails and the error text contains "invalid credentials",
                        ' the token is refreshed and reloaded and the login is tried once more.
                        ' Each failure after connecting disconnects before leaving.
                        If objImap.Login(jnNetwork.objMailMan.SmtpUsername, objJSONProperty.StringOf("access_token")) = False And objImap.LastErrorText.ToLower().Contains(LCase("Invalid credentials")) And bGoogleMailAccount Then

                            jnLog.Log("Refreshing the OAuth2 access token for IMAP user " & strMailID)

                            jnGoogleMail.RefreshAccessToken(strMailID)

                            objJSONProperty.Clear()

                            If Not objJSONProperty.LoadFile(strMailID) Then

                                jnLog.Log("Google mail domain requested for IMAP user " & strMailID & ", but the JSON auth file could not be loaded")

                                jnLog.Log("The copy was not saved to the IMAP folder")

                                objImap.Disconnect()

                                Exit Try

                            End If

                            jnLog.Log("Logging in to the IMAP server again")

                            If Not objImap.Login(jnNetwork.objMailMan.SmtpUsername, objJSONProperty.StringOf("access_token")) Then

                                Trace.WriteLine("IMAP login failed: " & objImap.LastErrorText)

                                jnLog.Log("IMAP login failed: " & objImap.LastErrorText)

                                jnLog.Log("The copy was not saved to the IMAP folder")

                                objImap.Disconnect()

                                Exit Try

                            End If

                        End If

                    Else

                        ' Other accounts use LOGIN with the SMTP user name and password.
                        objImap.AuthMethod = "LOGIN"

                        If Not objImap.Login(jnNetwork.objMailMan.SmtpUsername, jnNetwork.objMailMan.SmtpPassword) Then

                            jnLog.Log("IMAP login failed: " & objImap.LastErrorText)

                            jnLog.Log("The copy was not saved to the IMAP folder")

                            objImap.Disconnect()

                            Exit Try

                        End If

                    End If

                    jnLog.Log("Appending the e-mail to the IMAP folder " & strIMAPBox)

                    ' The same message object that was sent is appended to the folder.
                    If Not objImap.AppendMail(strIMAPBox, mailChilkat) Then

                        jnLog.Log("IMAP append failed: " & objImap.LastErrorText)

                        jnLog.Log("The copy was not saved to the IMAP folder")

                        objImap.Disconnect()

                        Exit Try

                    End If

                    jnLog.Log("E-mail saved to the IMAP folder " & strIMAPBox)

                    jnLog.Log("Disconnecting from the IMAP server")

                    If Not objImap.Disconnect() Then

                        jnLog.Log("IMAP disconnect failed: " & objImap.LastErrorText)

                        jnLog.Log("The copy was not saved to the IMAP folder")

                        Exit Try

                    End If

                    jnLog.Log("IMAP session closed")

                End If

            Catch ex As Exception

                jnLog.Log("Chilkat_SMTP error: " & ex.Message)

                bRet = False

            End Try

            ' Cleanup runs after every non-relay path: dispose the message, close the SMTP
            ' connection (a failure here is only logged), then call ResetMailMan last.
            jnLog.Log("Releasing the e-mail object")

            mailChilkat.Dispose()

            jnLog.Log("Closing the SMTP connection")

            If Not jnNetwork.objMailMan.CloseSmtpConnection() Then

                jnLog.Log("Unable to close the SMTP connection")

            End If

            jnLog.Log("Chilkat_SMTP finished")

            jnNetwork.ResetMailMan()

        End If

        ' Returns the relay result for Google accounts, and otherwise the send result worked out
        ' above.
        Return bRet

    End Function

End Module
