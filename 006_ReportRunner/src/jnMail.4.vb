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
    Public Sub jnSendEventServerNotification()
        ' ### EMAIL SERVER NOTIFICATION ###
        Dim bLogged As Boolean = SelfReferenceHolder70.Log(StringResources.GetString(668110))
        LucidAnchor.Signal()
        Dim strRecipient As String = SelfHolder012.GetValue()

        ' ### Only send notification if a recipient is set ###
        If strRecipient = "" Then
            SelfReferenceHolder70.Log(StringResources.GetString(668173))
            Return
        End If
        SelfReferenceHolder70.Log(StringResources.GetString(668110))
        Dim strAttachmentFile As String = ReportRunner.strProductLogFileName
        Try
            strChilkatForm = StringResources.GetString(668264)

            ' If the unlock fails, nothing is sent and nothing is logged about it.
            If Not FrostedEmblem.Unlock(Sentinel149.Instance(), InstanceHolder1208.Current().gChilkatUnlockCode) Then
                Return
            End If

            SentinelHolder004.SetOption(Sentinel149.Instance(), IntConstants.GetFlag(151244) <> 0)
            SingletonHolder09912.SetHost(Sentinel149.Instance(), InstanceHolder1208.Current().gSMTPServer)
            SelfHolder0092.SetUser(Sentinel149.Instance(), InstanceHolder1208.Current().gSMTPID)
            InstanceHolder12717.SetPassword(Sentinel149.Instance(), InstanceHolder1208.Current().gSMTPPassword)
            ' Port, SSL, STARTTLS, ciphers and protocol come from module fields, so they must be
            ' set before this method is called.
            Holder114.SetPort(Sentinel149.Instance(), intPort)
            SingletonHolder05310.SetSsl(Sentinel149.Instance(), bUseSSL)
            Holder072.SetStartTls(Sentinel149.Instance(), bUseTLS)
            RidgeSlot.SetCiphers(Sentinel149.Instance(), strMailSSLTLSAllowedCiphers)
            KeenHarbor.SetProtocol(Sentinel149.Instance(), strMailSSLTLSProtocol)

            ' ### Defining actual email ###
            Dim objEmail As Chilkat.Email = EmailFactory.Create()
            InstanceHolder08816.Apply(objEmail, StringResources.GetString(502895), StringResources.GetString(5838))
            InstanceHolder0352.Apply(objEmail, StringResources.GetString(502916))
            Dim strReplyTo As String = StringResources.GetString(668289)
            Dim strSender As String = StringResources.GetString(668457)
            EmailReplyToWriter.Write(objEmail, Holder1332.BuildPath(StringResources.GetString(667913), strReplyTo, StringResources.GetString(667920)))
            InstanceHolder05217.Apply(objEmail, strSender)

            ' ### To - Recipient ###
            Dim bAdded As Boolean = InstanceHolder762.AddRecipient(objEmail, StringResources.GetString(668457), strRecipient)
            SelfReferenceHolder2.Apply(objEmail, StringResources.GetString(668536))

            ' The mail is still sent when the attachment name is empty or the file is missing.
            If strAttachmentFile <> "" Then
                ' ### Add in attachment(s) ###
                If FileExistenceChecker2.Exists(strAttachmentFile) Then
                    Dim strAttachment As String = InstanceHolder253.AddAttachment(objEmail, strAttachmentFile)
                End If
            End If

            ' ### Send Email ###
            If InstanceHolder04618.Send(Sentinel149.Instance(), objEmail) Then
                Dim bSentLogged As Boolean = SelfReferenceHolder70.Log(StringResources.GetString(668633))
            Else
                ' ### Error during email send ###
                Dim bErrorLogged As Boolean = SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(657298), InstanceHolder0763.Format(InstanceHolder10112.Describe(Sentinel149.Instance()))))
                Dim bDetailLogged As Boolean = SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(668714), InstanceHolder10112.Describe(Sentinel149.Instance())))
                Dim bResponseLogged As Boolean = SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(657263), Sentinel1382.Describe(Sentinel149.Instance())))
                ' Logs the failure code list after the error details so the log can be checked
                ' against it.
                Dim bCodesLogged As Boolean = SelfReferenceHolder70.Log(jnNetwork.strChilkatSMTPFailureCodeList)
            End If
            ' This is cleared only when no exception was thrown.
            strChilkatForm = ""
        Catch ex As Exception
            ' Exceptions are logged and swallowed, so callers never see a send failure.
            SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(668825), Bryony.GetMessage(ex)))
        End Try
        ' This release runs after a successful send, a failed send or a caught exception, but not
        ' after the early returns above.
        InstanceHolder0433.Release(Sentinel149.Instance())
        LucidAnchor.Signal()
    End Sub

    ''' <summary>
    ''' Returns the part of the log from the line that contains the search text up to the first
    ''' later line that contains the end marker.
    ''' </summary>
    Public Function kkParseChilkatLogForSmtpCmdResp(log As String) As String
        Dim result As String
        Dim strSearch As String = StringResources.GetString(668900)
        Dim xml As String = log

        Dim sep(IntConstants.GetFlag(151252) - 1) As String
        sep(IntConstants.GetFlag(151256)) = InstanceHolder008.GetSeparator()
        Dim fnl As String() = SingletonHolder07010.Split(xml, sep, CType(IntConstants.GetFlag(151260), StringSplitOptions))

        'Find the last SMTP CMD/RESPONSE CODE  to send message to server
        Dim idx As Integer = IntConstants.GetFlag(151264)
        Dim sb As System.Text.StringBuilder
        For i As Integer = fnl.Length - IntConstants.GetFlag(151268) To IntConstants.GetFlag(151284) Step IntConstants.GetFlag(151280)
            If InstanceHolder089.IndexOf(fnl(i), strSearch, CType(IntConstants.GetFlag(151272), StringComparison)) >= IntConstants.GetFlag(151276) Then
                idx = i
                Exit For
            End If
        Next

        ' idx keeps its starting value when no line matched, which is how this branch tells that
        ' nothing was found; the result is then empty.
        If idx = IntConstants.GetFlag(151288) Then
            result = String.Empty
        Else
            sb = Token122.Create()
            For i As Integer = idx To fnl.Length - IntConstants.GetFlag(151292) Step IntConstants.GetFlag(151296)
                Dim sbAppended As System.Text.StringBuilder = TextBuilderAppender.Append(sb, fnl(i))

                ' The matching line is appended before this check, so the stopping line is
                ' included in the result.
                If SingletonHolder06710.Contains(SelfHolder0773.FormatValues(fnl(i)), StringResources.GetString(668923)) Then
                    Exit For
                End If
            Next
            result = InstanceHolder12011.ToText(sb)
        End If

        Return result

    End Function
#End Region
End Module
