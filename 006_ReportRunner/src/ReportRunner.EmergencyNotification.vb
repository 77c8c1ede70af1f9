' Sends an emergency email with the current log attached, and coordinates token renewal between
' concurrent instances. The notification sub reads the recipient from the EmergencyNotification
' program settings, configures a Chilkat mailer from SMTP settings, optionally signs the message
' with a certificate from a PFX file, sends it and logs every outcome. The token sub deletes an
' existing token file, then lets only the process holding a named mutex run FREISYS.EXE to produce
' a new one. Other callers sleep a random 3 to 5 seconds instead. Both paths report progress
' through LogActivity rather than return values.
Partial Module ReportRunner
    ''' <summary>
    ''' Pairs a display name and code with a Crystal Reports export format and the file extension
    ''' that goes with it.
    ''' </summary>
    Public Structure Choice
        Public Name As String
        Public Code As String
        Public crValue As CrystalDecisions.Shared.ExportFormatType
        Public Ext As String
    End Structure

    Friend Sub jnSendAutomaticEmergencyNotification(ByVal strMessage As String)
        LogActivity("Emergency Notification System: started")
        Dim strActiveEL As String = Trim(GetProgramSettings(CombN(gstrProductKeyForProgramSettings, "EmergencyNotification"), "EmailTo", ""))
        Dim bSendEmergencyEmails As Boolean = True
        ' Only the exact trimmed value "disabled" turns sending off; an empty setting leaves
        ' sending on, just without the log line naming the recipient.
        If strActiveEL <> "" Then
            If strActiveEL = "disabled" Then
                bSendEmergencyEmails = False
            Else
                LogActivity("Emergency Notification System: notifications go to " & strActiveEL & " as set in the program settings")
            End If
        End If

        If bSendEmergencyEmails Then
            'running process might append "what you see" environment information
            LogActivity("Emergency Notification System: Sending Email")
            Call CheckForCHILKATandUnlock()
            Dim g_MailMan As Chilkat.MailMan = GetEmptyMailman()
            Dim mailEMN As Chilkat.Email = GetEmptyEmail()
            ' If this check fails the sub exits before any SMTP setting is applied, so nothing is
            ' sent and the closing "finished" line is never logged.
            If Not ValidEmailFormat(g_MailMan, gChilkatUnlockCode) Then
                LogActivity("Emergency notification system: invalid support reply-to address (WeltaBex Report Runner)")
                Exit Sub
            End If
            g_MailMan.SmtpHost = CombN(gstrProductKeyForProgramSettings, "SMTPServer")
            g_MailMan.SmtpUsername = CombN(gstrProductKeyForProgramSettings, "SMTPUserName")
            g_MailMan.SmtpPassword = GetSecureSetting(gstrProductKeyForProgramSettings, "SMTPPassword")
            ' CInt throws on a blank or non-numeric port setting, and nothing here catches it, so
            ' the exception leaves this sub.
            g_MailMan.SmtpPort = CInt(Trim(CombN("SMTP", "Port")))
            g_MailMan.SmtpAuthMethod = GetSMTPAuthMethod()
            g_MailMan.StartTLS = GetSMTPStartTLS()
            g_MailMan.SmtpSsl = GetSMTPSsl()
            g_MailMan.ConnectTimeout = GetSMTPConnectTimeout()
            mailEMN.FromAddress = CombN(gstrProductKeyForProgramSettings, "EmailFrom")
            mailEMN.FromName = "Emergency Notification"
            ' Replies go to the same sender address read from the settings.
            mailEMN.ReplyTo = mailEMN.FromAddress
            Dim bRecipientAdded As Boolean = mailEMN.AddTo("Emergency Notification", strActiveEL)
            ' X-Priority 1 marks the message as highest priority for mail clients that honour the
            ' header.
            mailEMN.AddHeaderField("X-Priority", "1")
            mailEMN.Charset = "utf-8"
            Dim bSignEmail As Boolean
            Try
                ' Environment.UserName can throw, so the subject falls back to a version without
                ' the user name.
                mailEMN.Subject = "Emergency Notification - " & Environment.UserName
            Catch ex As Exception
                mailEMN.Subject = "Emergency Notification"
            End Try
            mailEMN.Body = strMessage
            ' The log file goes as an attachment when it exists. Otherwise the body notes its
            ' absence, and adds the command line unless that line is exactly "/AUTO" in any letter
            ' case.
            If System.IO.File.Exists(strProductLogFileName) Then
                LogActivity("Emergency Notification System: attaching log file " & strProductLogFileName)
                mailEMN.AddFileAttachment(strProductLogFileName)
            ElseIf UCase(gCommandLineString) = UCase("/AUTO") Then
                mailEMN.Body = mailEMN.Body & " No log file was found to attach."
            Else
                mailEMN.Body = mailEMN.Body & " No log file was found to attach. Command line: " & gCommandLineString
            End If
            bSignEmail = False
            Try
                ' CBool accepts "True" and "False" or numbers, where 0 is False; any other text
                ' throws and is treated as not signing.
                bSignEmail = CBool(CombN("SMTP", "SignEmail"))
            Catch ex As Exception
                bSignEmail = False
            End Try
            Dim bSendIt As Boolean = True
            ' Each failure in the signing chain (loading the PFX, finding a certificate, setting
            ' it) clears bSendIt, so the message is never sent unsigned when signing was
            ' requested.
            If bSignEmail Then
                LogActivity("Emergency Notification System: signing email")
                mailEMN.SendSigned = True
                LogActivity("Emergency Notification System: loading signing certificate")
                Dim x As Chilkat.CertStore = New Chilkat.CertStore()
                If Not x.LoadPfxFile(IfEmpty(CombN("SMTP", "CertificateFile"), ""), IfEmpty(CombN("SMTP", "CertificatePassword"), "")) Then
                    LogActivity("Emergency Notification System: the certificate file could not be loaded: " & x.LastErrorText)
                    bSendIt = False
                Else
                    LogActivity("Emergency Notification System: certificate file loaded")
                    ' The certificate must have a subject email equal to the From address; a PFX
                    ' holding only other identities yields Nothing.
                    Dim y As Chilkat.Cert = x.FindCertBySubjectE(mailEMN.FromAddress)
                    If y Is Nothing Then
                        LogActivity("Emergency Notification System: no certificate found for the sender: " & x.LastErrorText)
                        bSendIt = False
                    Else
                        LogActivity("Emergency Notification System: certificate found")
                        Dim bCertSet As Boolean = mailEMN.SetSigningCert(y)
                        If Not bCertSet Then
                            LogActivity("Emergency Notification System: the signing certificate could not be set: " & mailEMN.LastErrorText)
                            bSendIt = False
                        Else
                            LogActivity("Emergency Notification System: signing certificate set")
                            LogSigningDetails(GetSigningContext(), mailEMN)
                            LogActivity("Emergency Notification System: email signed")
                        End If
                    End If
                End If
            Else
                LogActivity("Emergency Notification System: email is not signed")
            End If
            If bSendIt Then
                ' On failure the Chilkat error text, the failure code list and SmtpFailReason are
                ' logged separately so the reason survives in the log.
                If Not g_MailMan.SendEmail(mailEMN) Then
                    LogActivity("Emergency Notification System: sending failed: " & g_MailMan.LastErrorText)
                    LogActivity(jnNetwork.strChilkatSMTPFailureCodeList)
                    LogActivity("Emergency Notification System: SMTP failure reason: " & g_MailMan.SmtpFailReason)
                    Dim strSendError As String = "Emergency Notification System: sending failed: " & g_MailMan.LastErrorText & " Failure codes: " & jnNetwork.strChilkatSMTPFailureCodeList & " Reason: " & g_MailMan.SmtpFailReason
                Else
                    LogActivity("Emergency Notification System: email sent")
                    LogActivity("Emergency Notification System: sending completed")
                End If
            End If
            ' Cleanup runs whether or not the message was sent or signing failed.
            mailEMN.Dispose()
            g_MailMan.CloseSmtpConnection()
            mailEMN = Nothing
            g_MailMan = Nothing
        End If
        LogActivity("Emergency Notification System: finished")
    End Sub

    ''' <summary>
    ''' Renews the shared token file or waits. A caller that finds the file deletes it and competes
    ''' for a named mutex for up to 5 seconds. The winner rebuilds the token through FREISYS.EXE,
    ''' and a caller that loses, or finds no file, sleeps 3 to 5 seconds.
    ''' </summary>
    Friend Sub RenewTokenOrWait(ByVal strTokenFile As String)

        If System.IO.File.Exists(strTokenFile) Then
            ' The existing token file is removed before the mutex is taken, so the helper process
            ' writes a fresh one.
            Call DeleteFileWithoutException(strTokenFile)
            Dim CLASS_MUTEX As jnClassMutex
            CLASS_MUTEX = New jnClassMutex
            CLASS_MUTEX._MutexName = "MireNia Token File"
            CLASS_MUTEX._WaitTimeInSeconds = 5
            If CLASS_MUTEX.GetMutexSuccess Then
                LogActivity("a renewtokenorwait has tokenfile and got mutex to create a new token file - CASE A")
                LogActivity("RenewToken - starting freisys to create a new token file")
                Dim strTF2 As String
                strTF2 = gMireNiaFolder & "\Token.txt"
                Dim strTF As String
                ' FREISYS.EXE must sit in the same folder as the running executable.
                strTF = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\FREISYS.EXE"
                Dim x As String = "/TOKEN """ & strTF2 & """ /TOKENFILE """ & strTokenFile & """ /LOGFILE """ & strProductLogFileName & """"
                Dim p As System.Diagnostics.Process = New System.Diagnostics.Process()
                Dim p2 As System.Diagnostics.Process
                Try
                    p2 = Process.Start(strTF, x)
                Catch ex As Exception
                    Call CLASS_MUTEX.ReleaseTheMutex(False)
                    CLASS_MUTEX.Dispose()
                    Throw
                End Try
                ' Blocks until the helper exits, so the mutex covers the whole renewal; the exit
                ' code only changes what is logged.
                p2.WaitForExit()
                Dim quickProcessExitCode As Integer = p2.ExitCode
                p2.Close()
                p2.Dispose()
                If quickProcessExitCode = 0 Then
                    LogActivity("RenewToken - The token file was provided and your mutex created but freisys closed after deleting " & strTokenFile & " successfully")
                    LogActivity("RenewToken - freisys finished")
                Else
                    LogActivity("RenewToken - The token file was provided and your mutex created but freisys closed with a non-zero error code " & strTokenFile)
                    LogActivity("RenewToken - freisys finished")
                End If
                LogActivity("a renewtokenorwait has tokenfile and got mutex to create a new token file - CASE A")
                Call CLASS_MUTEX.ReleaseTheMutex(False)
            Else
                ' Losing callers sleep a randomised interval so they don't all retry at the same
                ' moment.
                Call jnWait(jnGetRandomSecondsOr5())
            End If
            CLASS_MUTEX.Dispose()
            CLASS_MUTEX = Nothing
        Else
            Call jnWait(jnGetRandomSecondsOr5())
        End If

    End Sub

    Private Function jnGetRandomSecondsOr5() As Integer
        Dim iToUse As Integer = 5
        Try
            ' Next(3, 6) excludes its upper bound, so the result is 3, 4 or 5 seconds; the clamp
            ' keeps it in that range.
            iToUse = New Random().Next(3, 6)
            If iToUse < 3 Then
                iToUse = 3
            ElseIf iToUse > 5 Then
                iToUse = 5
            End If
        Catch ex As Exception
            ' Any exception falls back to the fixed 5 seconds.
            iToUse = 5
        End Try
        Return iToUse
    End Function
End Module
