' Sends a support-ticket email through Chilkat's MailMan with an optional log attachment and an
' optional screenshot attachment. The shared strChilkatForm value names the send in progress, so
' the percent-done handler can send progress to the matching form. It is set before sending and
' cleared only after a send that throws no exception.
#Region "Imports"

Imports Chilkat

#End Region

Partial Module jnMail



#Region "Win Classes"

    Public Sub jnOpenTicketWithAttachments(strUserName As String, strEmail As String, strLogFile As String, strScreenshotFile As String, strBody As String, strSubject As String)

        Try
            strChilkatForm = "jnOpenTicketWithAttachments"

            ' The send is stopped with an error dialog only when both tests fail: the expiration
            ' result differs from the unlock code, and the build is a beta.
            If Not jnLicExpiration.jnRetrieveExpirationDate() = GlobalVariables.gChilkatUnlockCode Then
                If jnIsBetaVersion() Then


                    jnDialog.jnErrorMessageBox(jnDateCheck() & ", " & strMsg_LicenseError & " " & Environment.NewLine & Environment.NewLine & "Please contact support.")
                    Exit Sub
                End If
            End If

            Dim mailman As Chilkat.MailMan
            Dim email As Chilkat.Email

            mailman = New Chilkat.MailMan()

            mailman.UnlockComponent(GlobalVariables.c_MailLicenseText)

            mailman.SmtpHost = g_SMTPSettings.gSMTPServer
            mailman.SmtpUsername = g_SMTPSettings.gSMTPID
            mailman.SmtpPassword = g_SMTPSettings.gSMTPPassword

            'If a domain is setup without an account for the application administrator, this may be needed for testing.
            'Therefore, we will not remove it.

            If mailman.SmtpPassword <> g_SMTPSettings.gSMTPPassword Then
                mailman.SmtpUsername = "" 'Required for internal email testing, but not wide execution
            End If

            email = New Chilkat.Email()

            email.UseCids = True
            email.Body = jnIncludeUserSetup(strBody, ("System."))

            email.Subject = strSubject

            Dim success As Boolean

            ' The same user is both the sender and the recipient of the ticket.
            email.FromAddress = jnCreateFriendlyName(strUserName, strEmail)
            email.AddTo(strUserName, strEmail)

            If jnIsStringPopulated(strLogFile) Then

                ' The log argument is attached as string content, not as a path, under the fixed
                ' name ReportRunner.log. An empty value adds no attachment.
                Dim xyz = email.AddStringAttachment("ReportRunner.log", strLogFile)

            End If

            If jnIsStringPopulated(strScreenshotFile) Then

                ' Unlike the log, the screenshot argument is a file path that is read from disk.
                Dim xyz = email.AddFileAttachment(strScreenshotFile)

            End If

            success = mailman.SendEmail(email)

            ' The connection is closed whether or not the send succeeded, and a failure is
            ' reported only after closing.
            mailman.CloseSmtpConnection()

            If Not success Then
                jnDialog.jnErrorMessageBox(glbErrorOccurredWhileTrying & " 'jnOpenTicketWithAttachments'")
            End If

            ' This line is skipped when an exception is thrown, so strChilkatForm keeps its value
            ' in that case.
            strChilkatForm = ""

        Catch ex As Exception
            ErrorReporter.ExceptionReporter.ReportException(ex)

            jnMsgBox(glbErrorOccurredWhileTrying & " 'jnOpenTicketWithAttachments', " & ex.ToString)

            jnDialog.jnErrorMessageBox(g_currentUser.UserName)

        End Try

        ' This runs after both the normal path and the exception path.
        jnRedmineUnlockCss()

    End Sub

    Private Sub mailman_OnSendPercentDone(sender As Object, args As PercentDoneEventArgs)

        ' Progress for ticket sends matches a branch but updates nothing, and any other name is
        ' ignored.
        If jnVal(strChilkatForm) = "jnEmailNew" Then

            frmEmail.jnUpdateProgressPercent(args)

        ElseIf jnVal(strChilkatForm) = "jnOpenTicketWithAttachments" Then

        ElseIf jnVal(strChilkatForm) = "jnBatchEmailReports" Then

            jnBatchParent.jnUpdateProgressPercent(args)

        End If


    End Sub

#End Region
End Module
