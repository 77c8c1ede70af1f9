' Emails a notification through the shared Chilkat MailMan held in jnNetwork, and separately
' extracts a block of lines from a log text. The send routine first logs its progress and stops
' early when no SMTP ID is configured. It then unlocks the mail component and applies the module's
' port, SSL, TLS, cipher and protocol settings. Next it builds a plain-text message, attaching the
' product log file when that file exists, and writes the outcome or the error details to the run
' log. strChilkatForm is set for the duration of the send and cleared after it.
#Region "Import Directives"
Imports Chilkat
Imports System.Drawing.Imaging
Imports System.Xml
Imports System.Security.Cryptography
Imports System.IO
Imports Singletons
#End Region

Partial Module jnMail

#Region "Chilkat"
    ''' <summary>
    ''' The configured SMTP ID serves as both the recipient address and the SMTP login; outcomes are
    ''' only written to the run log, not returned.
    ''' </summary>
    Public Sub jnSendEventServerNotification()
        ' ### EMAIL SERVER NOTIFICATION ###
        Dim bLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(668110))
        ' DoEvents lets the UI process pending messages before the blocking send work starts.
        Application.DoEvents()
        Dim strRecipient As String = My.Application.gSMTPID

        ' ### Only send notification if a recipient is set ###
        If strRecipient = "" Then
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(668173))
            Return
        End If
        ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(668110))
        Dim strAttachmentFile As String = ReportRunner.strProductLogFileName
        Try
            strChilkatForm = StringResources.GetString(668264)

            ' If unlocking fails the routine returns here, skipping the failure logging, the
            ' clearing of strChilkatForm and the connection close further down.
            If Not FrostedEmblem.Unlock(Sentinel149.Instance(), InstanceHolder1208.Current().gChilkatUnlockCode) Then
                Return
            End If

            jnNetwork.objMailMan.AutoFix = IntConstants.GetFlag(151244) <> 0
            jnNetwork.objMailMan.SmtpHost = My.Application.gSMTPServer
            jnNetwork.objMailMan.SmtpUsername = My.Application.gSMTPID
            jnNetwork.objMailMan.SmtpPassword = My.Application.gSMTPPassword
            ' Port, SSL, STARTTLS, cipher and protocol values come from module-level fields, so
            ' they must already be set when this runs.
            jnNetwork.objMailMan.SmtpPort = intPort
            jnNetwork.objMailMan.SmtpSsl = bUseSSL
            jnNetwork.objMailMan.StartTLS = bUseTLS
            jnNetwork.objMailMan.SslAllowedCiphers = strMailSSLTLSAllowedCiphers
            jnNetwork.objMailMan.SslProtocol = strMailSSLTLSProtocol

            ' ### Defining actual email ###
            Dim objEmail As Chilkat.Email = New Chilkat.Email()
            objEmail.AddHeaderField(StringResources.GetString(502895), StringResources.GetString(5838))
            objEmail.Subject = StringResources.GetString(502916)
            Dim strReplyTo As String = StringResources.GetString(668289)
            Dim strSender As String = StringResources.GetString(668457)
            objEmail.ReplyTo = StringResources.GetString(667913) & strReplyTo & StringResources.GetString(667920)
            objEmail.FromName = strSender

            ' ### To - Recipient ###
            Dim bAdded As Boolean = objEmail.AddTo(StringResources.GetString(668457), strRecipient)
            objEmail.SetTextBody(StringResources.GetString(668536), "text/plain")

            If strAttachmentFile <> "" Then
                ' ### Add in attachment(s) ###
                If IO.File.Exists(strAttachmentFile) Then
                    ' The returned value is not used; an empty or missing path just sends the
                    ' message with no attachment.
                    Dim strAttachment As String = objEmail.AddFileAttachment(strAttachmentFile)
                End If
            End If

            ' ### Send Email ###
            If jnNetwork.objMailMan.SendEmail(objEmail) Then
                Dim bSentLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(668633))
            Else
                ' ### Error during email send ###
                Dim bErrorLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(657298) & Trim(jnNetwork.objMailMan.LastErrorText))
                ' The error text is logged trimmed and then in full, followed by the last SMTP
                ' status message and the failure code list, so the run log holds every detail
                ' available for diagnosis.
                Dim bDetailLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(668714) & jnNetwork.objMailMan.LastErrorText)
                Dim bResponseLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(657263) & jnNetwork.objMailMan.LastSmtpStatusMsg)
                Dim bCodesLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(jnNetwork.strChilkatSMTPFailureCodeList)
            End If
            strChilkatForm = ""
        Catch ex As Exception
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(668825) & ex.Message)
        End Try
        ' Reached after both a completed send and a caught exception, releasing the shared
        ' MailMan's SMTP connection.
        jnNetwork.objMailMan.CloseSmtpConnection()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Returns an empty string when no line contains the search text; otherwise returns the matched
    ''' line and the lines after it, each ending with a newline, up to and including the first whose
    ''' trimmed text contains the end marker, or through the last line if none does.
    ''' </summary>
    Public Function kkParseChilkatLogForSmtpCmdResp(log As String) As String
        Dim result As String
        Dim strSearch As String = StringResources.GetString(668900)
        Dim xml As String = log

        Dim sep(IntConstants.GetFlag(151252) - 1) As String
        sep(IntConstants.GetFlag(151256)) = vbLf
        ' Splitting only on line feeds leaves any carriage return at the end of each piece.
        Dim fnl As String() = xml.Split(sep, CType(IntConstants.GetFlag(151260), StringSplitOptions))

        'Find the last SMTP CMD/RESPONSE CODE  to send message to server
        Dim idx As Integer = IntConstants.GetFlag(151264)
        Dim sb As System.Text.StringBuilder
        ' Exit For keeps only the first match met in scan order.
        For i As Integer = fnl.Length - IntConstants.GetFlag(151268) To IntConstants.GetFlag(151284) Step IntConstants.GetFlag(151280)
            If fnl(i).IndexOf(strSearch, CType(IntConstants.GetFlag(151272), StringComparison)) >= IntConstants.GetFlag(151276) Then
                idx = i
                Exit For
            End If
        Next

        If idx = IntConstants.GetFlag(151288) Then
            result = String.Empty
        Else
            sb = New System.Text.StringBuilder()
            For i As Integer = idx To fnl.Length - IntConstants.GetFlag(151292) Step IntConstants.GetFlag(151296)
                Dim sbAppended As System.Text.StringBuilder = sb.AppendLine(fnl(i))

                ' The marker line is appended before the loop stops, so it closes the returned
                ' block.
                If Trim(fnl(i)).Contains(StringResources.GetString(668923)) Then
                    Exit For
                End If
            Next
            result = sb.ToString()
        End If

        Return result

    End Function
#End Region
End Module
