' Sends one report email through a Graph API mail object (kkClassMSALTokenEmail), driven mostly by
' module-level and global state rather than by its parameters. MSAL_Graph_SMTP first sets the
' sender, importance and registration mode. It then gathers attachments from notification
' settings, the EmailAttachments INI section and the shared attachment list, copies the global TO,
' CC and BCC lists into the mail object, and can zip the attachments through jnZip. It ends with
' Send, retried only on command-line runs, while status text is mirrored to whichever reports form
' strChilkatForm names. Every exit passes through the Send_Message999 tail, and the result is True
' only when Send returned 0.
Partial Module jnMail


    '****************************************************************************************
    Public Function MSAL_Graph_SMTP(ByVal strMailTypeOrNewsletterID As String, ByVal pstrHTMLTextMessage As String, ByVal pstrHeader As String, ByVal pstrFooter As String, ByVal pbIncludeFileAttachmentList As Boolean, ByVal pbZipIt As Boolean, ByVal pstrZipPassword As String, ByVal pstrZipFileNameSaveAs As String, ByVal pbZipDeleteInputFiles As Boolean) As Boolean
        '****************************************************************************************
        Dim zz As Integer
        ' The result starts as False, so every jump to Send_Message999 or Send_Message19 and the
        ' outer Catch report failure; only a Send returning 0 in the retry loop sets it True.
        MSAL_Graph_SMTP = False
        ' Shared multi-tenant registration is requested only when strMSALAuthMode trims to exactly
        ' "Auth"; notification reports and every mail type other than "RESTORE" later force it
        ' back to False.
        Dim bUseMSALAuth As Boolean = (Trim(strMSALAuthMode) = "Auth")
        ' The authorized-domain globals are reloaded from their CF script values on each call, so
        ' a change made to them between sends does not carry over into this one.
        strBatchEmailAuthorizedDomains = strBatchEmailAuthorizedDomainsCFScriptValue
        strWebPortalEmailAuthorizedDomains = strWebPortalEmailAuthorizedDomainsCFScriptValue
        Dim i As Integer = 0
        LogMessage("MSAL OAuth2 Graph API Send Email")
        Try
            ' Status text goes to the current reports form or the older one, chosen by comparing
            ' the trimmed strChilkatForm with the two location constants; any other value updates
            ' no form.
            Dim strFormCheck As String = Trim(strChilkatForm)
            If strFormCheck = Trim(REPORTSMASTER_REPORTLOCATION) Then
                frmReportsMaster.lblStatus.Text = "Sending email..."
            ElseIf strFormCheck = Trim(REPORTSMASTER_REPORTLOCATION_OLD) Then
                frmReportsMasterOld.tsslStatus.Text = "Sending email..."
            End If
            strMailID = Trim(strMailID)
            ' The mail object is created before the inner Try so that its Finally can dispose it
            ' on every path, including the GoTo jumps to Send_Message999, which leave the Try and
            ' therefore run the Finally first.
            Dim mailman As kkClassMSALTokenEmail = New kkClassMSALTokenEmail
            Try
                mailman.MailID = strMailID
                mailman.MailAppRegistrationIsMultiTenantShared = bUseMSALAuth
                mailman.IncludeFileAttachmentList = pbIncludeFileAttachmentList
                If mailman.IncludeFileAttachmentList Then
                    ' A "None" attachment connection turns the attachment list off even when the
                    ' caller asked for it, though a notification report turns it back on below.
                    If gFileAttachmentEmailConnection = "None" Then
                        mailman.IncludeFileAttachmentList = False
                    End If
                End If
                strMailSubject = Trim(strMailSubject)
                strMailSubject = BizProper(strMailSubject)
                ' The zero-records note is appended after BizProper has run on the subject, so
                ' BizProper is not applied to it.
                mailman.Subject = strMailSubject & ReportRunner.strAppendMessageZeroRecords
                mailman.ReturnReceipt = bReturnReceiptRequested

                Dim strAttachmentEntry As String
                Dim strAttachmentFile As String
                Dim strAttachmentName As String
                Dim strAddress As String
                Dim strBurstEmailAddress As String
                Dim strBurstEmailDisplayName As String
                Dim strToAddresses As String

                ' Notification reports never zip, never use the shared registration and always
                ' carry an attachment list. The preview text gets the XML file path on a new line,
                ' or only a line break when that file is missing or empty.
                If ReportRunner.bIsANotificationReport Then
                    pbZipIt = False
                    mailman.MailAppRegistrationIsMultiTenantShared = False
                    mailman.IncludeFileAttachmentList = True
                    Dim strXMLText As String = ""
                    If IsANonEmptyFile(_jnMailSelect.gCurrentXMLFileName) Then
                        strXMLText = "XML File: " & AdjustForwardEndSlash(_jnMailSelect.gCurrentXMLFileName)
                    Else
                        strXMLText = ""
                    End If
                    strXMLText = vbCrLf & strXMLText
                    mailman.AddUniquePreviewText(strXMLText)
                End If
                ' Burst notifications add the same preview text a second time and drop every CC
                ' and BCC address, so they go only to the TO list.
                If ReportRunner.bIsANotificationReport And ReportRunner.bIsABurstNotificationReport Then
                    Dim strXMLText As String = ""
                    If IsANonEmptyFile(_jnMailSelect.gCurrentXMLFileName) Then
                        strXMLText = "XML File: " & AdjustForwardEndSlash(_jnMailSelect.gCurrentXMLFileName)
                    Else
                        strXMLText = ""
                    End If
                    strXMLText = vbCrLf & strXMLText
                    mailman.AddUniquePreviewText(strXMLText)
                    strMailArrayListCC.Clear()
                    strMailArrayListBCC.Clear()
                End If
                ' Burst exceptions are written to Exceptions.xml in a fresh folder built as the
                ' unique temp folder & "jnXML" & a new GUID & "\", so two sends in one run never
                ' share a path. The INI setting must be anything other than exactly "No". An
                ' exception is logged and the file is left out, because the list entry is added
                ' only after the write call returns.
                If ReportRunner.bIsANotificationReport And ReportRunner.bIsABurstNotificationReport And Len(Trim(ReportRunner.vBurstExceptions)) > 0 Then
                    If Trim(GetINISetting("emailnotify.ini", "BurstExceptionsAttachment")) <> "No" Then
                        Try
                            Dim strTempFolder As String = _jnMailSelect.gTempFolderUnique
                            Dim strTempFolderSub As String = "jnXML"
                            Dim xx2 As Guid = System.Guid.NewGuid
                            Dim strTempFolderSubXML As String = strTempFolder & strTempFolderSub & xx2.ToString & "\"
                            Dim yy2 As Boolean = jnSendMail.OutputBurstEmailAttachmentFile(strTempFolderSubXML, ReportRunner.vBurstExceptions, True)
                            Dim iFileAttach2 As Integer = strMailArrayListFileAttachments.Add(strTempFolderSubXML & "Exceptions.xml")
                        Catch ex As Exception
                            LogMessage("Exception occurred while creating Exceptions.xml, Exception: " & ex.Message)
                        End Try
                    End If
                End If
                ' Uses the same folder scheme as Exceptions.xml, with its own GUID. The write
                ' call's result is discarded, so only an exception keeps
                ' VarianceReportBurstList.xml off the list.
                If ReportRunner.bIsANotificationReport And ReportRunner.bIsABurstNotificationReport And Len(Trim(ReportRunner.vBurstListForNotificationReport)) > 0 Then
                    If Trim(GetINISetting("emailnotify.ini", "BurstListAttachment")) <> "No" Then
                        Try
                            Dim strTempFolder As String = _jnMailSelect.gTempFolderUnique
                            Dim strTempFolderSub As String = "jnXML"
                            Dim xx2 As Guid = System.Guid.NewGuid
                            Dim strTempFolderSubXML As String = strTempFolder & strTempFolderSub & xx2.ToString & "\"
                            Call jnSendMail.OutputBurstEmailAttachmentFile(strTempFolderSubXML, ReportRunner.vBurstListForNotificationReport, False)
                            Dim iFileAttach2 As Integer = strMailArrayListFileAttachments.Add(strTempFolderSubXML & "VarianceReportBurstList.xml")
                        Catch ex As Exception
                            LogMessage("Exception occurred while creating VarianceReportBurstList.xml, Exception: " & ex.Message)
                        End Try
                    End If
                End If
                ' The product log file is attached unless AttachLogFile is "No". When
                ' gExternalHandleNewLogFileAppearance is 0, it is attached only if ExternalLogFile
                ' is exactly "No". Any other value of that handle attaches it without that check.
                If ReportRunner.bIsANotificationReport Then
                    If Trim(GetINISetting("emailnotify.ini", "AttachLogFile")) <> "No" Then
                        If gExternalHandleNewLogFileAppearance = 0 Then
                            If Trim(GetINISetting("emailnotify.ini", "ExternalLogFile")) = "No" Then
                                strMailArrayListFileAttachments.Add(ReportRunner.strProductLogFileName & ".log")
                            End If
                        Else
                            strMailArrayListFileAttachments.Add(ReportRunner.strProductLogFileName & ".log")
                        End If
                    End If
                End If
                ' Product FIN uses the configured sender, sets the reply-to to it and uses High
                ' importance. Other products prefer the current user's address and name, fall back
                ' to the configured sender for each blank value, and reply to the distribution
                ' address, or to the sender when that is blank.
                If Trim(_jnMailSelect.gProductShortName) = "FIN" Then
                    mailman.FromAddress = Trim(strMailFromAddress)
                    mailman.FromName = strMailFromName
                    mailman.ReplyToAddress = mailman.FromAddress
                    If strMailID = "FROM" Then
                        mailman.FromAddress = strMailID
                    End If
                    mailman.Importance = kkClassMSALTokenEmail.EmailPriority.High
                Else
                    mailman.FromAddress = Trim(gCurrentUserEmailAddress)
                    If Trim(mailman.FromAddress) = "" Then
                        mailman.FromAddress = strMailFromAddress
                    End If
                    mailman.FromName = Trim(gCurrentUserEmailFullName)
                    If Trim(mailman.FromName) = "" Then
                        mailman.FromName = strMailFromName
                    End If
                    mailman.ReplyToAddress = Trim(gEmailInformationDistribution)
                    If Trim(mailman.ReplyToAddress) = "" Then
                        mailman.ReplyToAddress = mailman.FromAddress
                    End If
                    ' Priority matching is exact and case-sensitive: "High" and "Low" set those
                    ' levels, while blank, "0", "Normal" and anything else, such as "high", give
                    ' Normal.
                    Dim strPriority As String = gEmailPriorityHighLowSubjectMailHeader
                    If strPriority = "" OrElse strPriority = "0" Then
                        mailman.Importance = kkClassMSALTokenEmail.EmailPriority.Normal
                    ElseIf strPriority = Trim("High") Then
                        mailman.Importance = kkClassMSALTokenEmail.EmailPriority.High
                    ElseIf strPriority = Trim("Low") Then
                        mailman.Importance = kkClassMSALTokenEmail.EmailPriority.Low
                    ElseIf strPriority = Trim("Normal") Then
                        mailman.Importance = kkClassMSALTokenEmail.EmailPriority.Normal
                    Else
                        mailman.Importance = kkClassMSALTokenEmail.EmailPriority.Normal
                    End If
                End If
                ' BizProper runs after both branches, so it recases the sender name whether it
                ' came from configuration or from the current user.
                mailman.FromName = BizProper(mailman.FromName)
                LogMessage("Mail ID: " & mailman.MailID)
                LogMessage("Subject: " & mailman.Subject)
                LogMessage("From Address: " & mailman.FromAddress)
                LogMessage("From Name: " & mailman.FromName)
                LogMessage("Reply To Address: " & mailman.ReplyToAddress)
                LogMessage("Return Receipt: " & mailman.ReturnReceipt.ToString)

                strAttachmentEntry = ""
                strAttachmentFile = ""
                strAttachmentName = ""
                ' INI-listed attachments apply only to notification reports that are not burst
                ' reports. Each entry has the form "file->display name" and is split on "->". With
                ' no name part, the bare file path is queued.
                If ReportRunner.bIsANotificationReport = True And ReportRunner.bIsABurstNotificationReport = False Then
                    LogMessage("Add notification file attachments")
                    Dim bo As Integer
                    For bo = 1 To 99
                        strAttachmentEntry = GetINIValue("EmailAttachments", "Attachment" & bo.ToString, "0")
                        ' A missing key returns "0", so an unset slot is handled like an
                        ' entry of "0". An entry of "0" in slots 1 to 9 is
                        ' skipped and the scan goes on. Only a "0" at slot 10 or later ends
                        ' it.
                        If strAttachmentEntry <> "0" Then
                            strAttachmentFile = sString.StringParse(strAttachmentEntry, 1, "->")
                            strAttachmentName = sString.StringParse(strAttachmentEntry, 2, "->")
                            strAttachmentFile = Trim(strAttachmentFile)
                            strAttachmentName = Trim(strAttachmentName)
                            ' An empty or missing file aborts the whole send unless
                            ' bNoFailOnMissingFileAttachments is set. In that case the slot is
                            ' only logged and skipped.
                            If IsANonEmptyFile(strAttachmentFile) Then
                                LogMessage("Attachment #" & bo.ToString & ": " & strAttachmentFile)
                                If Trim(strAttachmentName) <> "" Then
                                    strMailArrayListFileAttachments.Add(strAttachmentFile & "->" & strAttachmentName)
                                Else
                                    strMailArrayListFileAttachments.Add(strAttachmentFile)
                                End If
                            Else
                                If Not ReportRunner.bNoFailOnMissingFileAttachments Then
                                    LogMessage("Missing attachment #" & bo.ToString & ": " & strAttachmentFile & ", email not sent.")
                                    MSAL_Graph_SMTP = False
                                    GoTo Send_Message999
                                End If
                                LogMessage("Missing attachment #" & bo.ToString & ": " & strAttachmentFile & ", skipped.")
                            End If
                        ElseIf bo >= 10 Then
                            LogMessage("Last attachment checked #" & bo.ToString)
                            Exit For
                        End If
                    Next
                    LogMessage("Notification file attachments added")
                Else
                    LogMessage("No notification file attachments")
                End If

                strAddress = ""
                strBurstEmailAddress = ""
                strBurstEmailDisplayName = ""
                ' jnZip keeps its settings in module-level fields, so they are set here. This
                ' happens before the attachment loop fills strZipArrayListFiles and before
                ' CreateZipFile reads them.
                If pbZipIt Then
                    LogMessage("Zip file attachments")
                    jnZip.ZipCheck()
                    jnZip.strZipPassword = pstrZipPassword
                    jnZip.strZipFileNameSaveAs = pstrZipFileNameSaveAs
                    jnZip.bZipDeleteInputFiles = pbZipDeleteInputFiles
                End If

                ' The global TO list is replaced by the result of
                ' BuildEmailAddressArrayListForSend, so callers see the rebuilt list afterwards.
                ' Each item may hold several comma-separated addresses. If parsing on commas
                ' yields nothing, the whole trimmed item is used as one address.
                strMailArrayListTo = BuildEmailAddressArrayListForSend(strMailArrayListTo, True)
                LogMessage("Send email to TO count: " & strMailArrayListTo.Count.ToString)
                Dim vAddressParts As ArrayList
                For zz = 0 To strMailArrayListTo.Count - 1
                    strAddress = Trim(CStr(strMailArrayListTo.Item(zz)))
                    vAddressParts = New ArrayList
                    vAddressParts.Clear()
                    sString.ParseToArrayList(strAddress, ",", vAddressParts)
                    If vAddressParts.Count = 0 Then
                        Dim iResult As Integer = vAddressParts.Add(strAddress)
                    End If
                    For yy As Integer = 0 To vAddressParts.Count - 1
                        strAddress = CStr(vAddressParts.Item(yy))
                        LogMessage("Send email to TO: " & strAddress)
                        strBurstEmailAddress = ""
                        strBurstEmailDisplayName = ""
                        ' Entries are written "Display Name->address" but stored on the mail
                        ' object the other way round, with the recased name second: "Name->addr"
                        ' becomes "addr->Name". Plain entries are stored trimmed.
                        If strAddress.Contains("->") Then
                            strBurstEmailAddress = Trim(sString.StringParse(strAddress, 2, "->"))
                            strBurstEmailDisplayName = Trim(sString.StringParse(strAddress, 1, "->"))
                            strBurstEmailDisplayName = BizProper(strBurstEmailDisplayName)
                            mailman.strMailArrayListTo.Add(strBurstEmailAddress & "->" & strBurstEmailDisplayName)
                        Else
                            strBurstEmailAddress = Trim(strAddress)
                            Dim iResult As Integer = mailman.strMailArrayListTo.Add(strBurstEmailAddress)
                        End If
                        ' A False result from InvalidEmailAddress for any single address abandons
                        ' the whole send. The addresses already copied go with the disposed mail
                        ' object.
                        If Not InvalidEmailAddress(strBurstEmailAddress) Then
                            MSAL_Graph_SMTP = False
                            GoTo Send_Message999
                        End If
                    Next
                    vAddressParts = Nothing
                Next

                ' CC handling repeats the TO steps, including the rebuild of the global list and
                ' the abort on the address check.
                strMailArrayListCC = BuildEmailAddressArrayListForSend(strMailArrayListCC, True)
                LogMessage("Send email to CC count: " & strMailArrayListCC.Count.ToString)
                Dim vAddressPartsCC As ArrayList
                For zz = 0 To strMailArrayListCC.Count - 1
                    strAddress = Trim(CStr(strMailArrayListCC.Item(zz)))
                    vAddressPartsCC = New ArrayList
                    vAddressPartsCC.Clear()
                    sString.ParseToArrayList(strAddress, ",", vAddressPartsCC)
                    If vAddressPartsCC.Count = 0 Then
                        Dim iResult As Integer = vAddressPartsCC.Add(strAddress)
                    End If
                    For yy As Integer = 0 To vAddressPartsCC.Count - 1
                        strAddress = CStr(vAddressPartsCC.Item(yy))
                        LogMessage("Send email to CC: " & strAddress)
                        strBurstEmailAddress = ""
                        strBurstEmailDisplayName = ""
                        If strAddress.Contains("->") Then
                            strBurstEmailAddress = Trim(sString.StringParse(strAddress, 2, "->"))
                            strBurstEmailDisplayName = Trim(sString.StringParse(strAddress, 1, "->"))
                            strBurstEmailDisplayName = BizProper(strBurstEmailDisplayName)
                            Dim iResult As Integer = mailman.strMailArrayListCC.Add(strBurstEmailAddress & "->" & strBurstEmailDisplayName)
                        Else
                            strBurstEmailAddress = Trim(strAddress)
                            mailman.strMailArrayListCC.Add(strBurstEmailAddress)
                        End If
                        If Not InvalidEmailAddress(strBurstEmailAddress) Then
                            MSAL_Graph_SMTP = False
                            GoTo Send_Message999
                        End If
                    Next
                    vAddressPartsCC = Nothing
                Next

                ' BCC follows the same steps as TO and CC. A change to the address format has to
                ' be made in all three blocks to keep them consistent.
                strMailArrayListBCC = BuildEmailAddressArrayListForSend(strMailArrayListBCC, True)
                LogMessage("Send email to BCC count: " & strMailArrayListBCC.Count.ToString)
                Dim vAddressPartsBCC As ArrayList
                For zz = 0 To strMailArrayListBCC.Count - 1
                    strAddress = Trim(CStr(strMailArrayListBCC.Item(zz)))
                    vAddressPartsBCC = New ArrayList
                    vAddressPartsBCC.Clear()
                    sString.ParseToArrayList(strAddress, ",", vAddressPartsBCC)
                    If vAddressPartsBCC.Count = 0 Then
                        Dim iResult As Integer = vAddressPartsBCC.Add(strAddress)
                    End If
                    For yy As Integer = 0 To vAddressPartsBCC.Count - 1
                        strAddress = CStr(vAddressPartsBCC.Item(yy))
                        LogMessage("Send email to BCC: " & strAddress)
                        strBurstEmailAddress = ""
                        strBurstEmailDisplayName = ""
                        If strAddress.Contains("->") Then
                            strBurstEmailAddress = Trim(sString.StringParse(strAddress, 2, "->"))
                            strBurstEmailDisplayName = Trim(sString.StringParse(strAddress, 1, "->"))
                            strBurstEmailDisplayName = BizProper(strBurstEmailDisplayName)
                            mailman.strMailArrayListBCC.Add(strBurstEmailAddress & "->" & strBurstEmailDisplayName)
                        Else
                            strBurstEmailAddress = Trim(strAddress)
                            Dim iResult As Integer = mailman.strMailArrayListBCC.Add(strBurstEmailAddress)
                        End If
                        If Not InvalidEmailAddress(strBurstEmailAddress) Then
                            MSAL_Graph_SMTP = False
                            GoTo Send_Message999
                        End If
                    Next
                    vAddressPartsBCC = Nothing
                Next

                LogMessage("File attachments count: " & strMailArrayListFileAttachments.Count.ToString)
                Dim strAttachment As String
                Dim strFileName As String
                ' Only the file part before "->" is checked for content, but the full entry,
                ' display name included, goes to the mail object. Empty or missing files are
                ' skipped with only a log line, unlike the INI slots above, which can abort the
                ' send.
                For zz = 0 To strMailArrayListFileAttachments.Count - 1
                    strAttachment = CStr(strMailArrayListFileAttachments.Item(zz))
                    LogMessage("Checking file attachment: " & strAttachment)
                    strFileName = ""
                    If strAttachment.Contains("->") Then
                        strFileName = Trim(sString.StringParse(strAttachment, 1, "->"))
                    Else
                        strFileName = Trim(strAttachment)
                    End If
                    If Not IsANonEmptyFile(strFileName) Then
                        LogMessage("Add file attachment (" & strFileName & ") skipped, zero file length.")
                    ElseIf pbZipIt Then
                        LogMessage("Add file attachment (" & strFileName & ") to zip file " & pstrZipFileNameSaveAs)
                        mailman.ZipFileAttachments = True
                        mailman.strMailArrayListFileAttachments.Add(strAttachment)
                        jnZip.strZipArrayListFiles.Add(strFileName)
                    Else
                        LogMessage("Add file attachment (" & strFileName & ")")
                        mailman.strMailArrayListFileAttachments.Add(strAttachment)
                    End If
                Next
                mailman.HeaderHTML = pstrHeader
                mailman.FooterHTML = pstrFooter
                ' Only the "RESTORE" type keeps the shared registration chosen at the start; every
                ' other type forces it off. HTMLINLINE wizard handling also trims line breaks from
                ' a RESTORE body.
                If strMailTypeOrNewsletterID = "RESTORE" Then
                    If gWizardSpecialHandling = "HTMLINLINE" Then
                        pstrHTMLTextMessage = TrimCrLf(pstrHTMLTextMessage)
                    End If
                    mailman.BodyHTML = pstrHTMLTextMessage
                Else
                    mailman.BodyHTML = pstrHTMLTextMessage
                    mailman.MailAppRegistrationIsMultiTenantShared = False
                End If
                ' The archive is built only after every file has been queued, and its path is then
                ' added as one more attachment. A failed zip abandons the send before Send is ever
                ' called.
                If pbZipIt Then
                    If jnZip.CreateZipFile() Then
                        LogMessage("Adding zip file as singleton to email.")
                        mailman.strMailArrayListFileAttachments.Add(pstrZipFileNameSaveAs)
                    Else
                        LogMessage("Zip file could not be created. The email was not sent.")
                        MSAL_Graph_SMTP = False
                        GoTo Send_Message999
                    End If
                End If

                Dim strFormCheck1 As String = Trim(strChilkatForm)
                If strFormCheck1 = Trim(REPORTSMASTER_REPORTLOCATION) Then
                    frmReportsMaster.lblStatus.Text = "Sending email..."
                    frmReportsMaster.lblStatus.Refresh()
                ElseIf strFormCheck1 = Trim(REPORTSMASTER_REPORTLOCATION_OLD) Then
                    frmReportsMasterOld.tsslStatus.Text = "Sending email..."
                    frmReportsMasterOld.tsslStatus.Invalidate()
                End If
                LogMessage("MSAL OAuth2 Graph API Email Provider")
                ' Retry messages and the retry key use strMailToAddresses, not the rebuilt TO
                ' list.
                strToAddresses = strMailToAddresses
                Try
                    If mailman.strMailArrayListFileAttachments.Count > 0 Then
                        LogMessage("Number of file attachments: " & mailman.strMailArrayListFileAttachments.Count.ToString)
                    Else
                        LogMessage("No file attachments.")
                    End If
                Catch ex As Exception
                    LogMessage("MSAL OAuth2 Exception: " & ex.Message)
                End Try
                ' Send returns 0 on success. Interactive runs make one attempt and leave the loop
                ' on failure. Command-line runs retry until i exceeds intSMTPErrorRetries, which
                ' gives retries + 1 attempts. For example, with intSMTPErrorRetries = 2, attempts
                ' 1 to 3 run, and after the third failure i = 3 > 2 jumps to Send_Message19
                ' without the fatal-error log. With 0, exactly one attempt is made.
                Do
                    i = i + 1
                    LogMessage("Send email, attempt #" & i.ToString)
                    MSAL_Graph_SMTP = (mailman.Send() = 0)
                    If MSAL_Graph_SMTP Then
                        GoTo Send_Message02
                    End If
                    If Not _jnMailSelect.gbRunningCommandLine Then
                        Exit Do
                    End If
                    If i > intSMTPErrorRetries Then
                        GoTo Send_Message19
                    End If
                    LogMessage("Error in email to: " & strToAddresses & ".")
                    LogMessage("Status=" & mailman.StatusText)
                    Dim strFormCheck2 As String = Trim(strChilkatForm)
                    If strFormCheck2 = Trim(REPORTSMASTER_REPORTLOCATION) Then
                        frmReportsMaster.lblStatus.Text = "Error in email to: " & strToAddresses & ", retrying..."
                        frmReportsMaster.lblStatus.Refresh()
                    ElseIf strFormCheck2 = Trim(REPORTSMASTER_REPORTLOCATION_OLD) Then
                        frmReportsMasterOld.tsslStatus.Text = "Error in email to: " & strToAddresses & ", retrying..."
                        frmReportsMasterOld.tsslStatus.Invalidate()
                    End If
                    ' Each failed command-line attempt is recorded under a key derived from
                    ' strToAddresses before the next try.
                    Call RecordEmailRetry(GetEmailRetryKey(strToAddresses))
                    Dim strFormCheck3 As String = Trim(strChilkatForm)
                    If strFormCheck3 = Trim(REPORTSMASTER_REPORTLOCATION) Then
                        frmReportsMaster.lblStatus.Text = "Retrying email..."
                        frmReportsMaster.lblStatus.Refresh()
                    ElseIf strFormCheck3 = Trim(REPORTSMASTER_REPORTLOCATION_OLD) Then
                        frmReportsMasterOld.tsslStatus.Text = "Retrying email..."
                        frmReportsMasterOld.tsslStatus.Invalidate()
                    End If
                    LogMessage("Retry send email.")
                Loop
                ' This is reached only through Exit Do on an interactive run. The failure text is
                ' written to frmReportsMaster whichever form strChilkatForm names.
                LogMessage("Fatal error in email, Status=" & mailman.StatusText)
                frmReportsMaster.lblStatus.Text = "Email failed."
                frmReportsMaster.lblStatus.Refresh()
                GoTo Send_Message19
Send_Message02:
                LogMessage("Email sent successfully.")
                Dim strFormCheck4 As String = Trim(strChilkatForm)
                If strFormCheck4 = Trim(REPORTSMASTER_REPORTLOCATION) Then
                    frmReportsMaster.lblStatus.Text = "Email sent."
                    frmReportsMaster.lblStatus.Refresh()
                ElseIf strFormCheck4 = Trim(REPORTSMASTER_REPORTLOCATION_OLD) Then
                    frmReportsMasterOld.tsslStatus.Text = "Email sent."
                    frmReportsMasterOld.tsslStatus.Invalidate()
                End If
' Success and failure both end here and fall into the Finally that disposes the mail object.
Send_Message19:
            Finally
                If mailman IsNot Nothing Then
                    Call mailman.Dispose()
                End If
            End Try
        Catch ex As Exception
            ' Any exception raised while building or sending the mail lands here and is reported
            ' as failure; the tail below still runs.
            LogMessage("Send Email Exception: " & ex.Message)
            MSAL_Graph_SMTP = False
        End Try
' This is the common tail for every outcome, including early aborts. When zipping was requested
' and a non-empty file exists at the save-as path, EndDotBakFileRename is applied to it whether or
' not the email was sent.
Send_Message999:
        LogMessage("MSAL OAuth2 Graph API Send Email done")
        If pbZipIt Then
            If IsANonEmptyFile(pstrZipFileNameSaveAs) Then
                Call jnFile.EndDotBakFileRename(pstrZipFileNameSaveAs)
            End If
        End If
        LogMessage("MSAL_Graph_SMTP exit")
        Call jnLogFile.LogCallInLine()
    End Function

End Module
