' Stand-in for the Chilkat library: Email, EmailBundle, CertStore and Cert, with the members the suite
' calls. A message is built and signed (S/MIME) with MimeKit; the certificates are read with BouncyCastle.
Imports MimeKit
Imports MimeKit.Cryptography
Imports Org.BouncyCastle.Crypto
Imports Org.BouncyCastle.Pkcs

Namespace Chilkat

    Public Class Email
        Private ReadOnly _to As New List(Of MailboxAddress)
        Private ReadOnly _cc As New List(Of MailboxAddress)
        Private ReadOnly _bcc As New List(Of MailboxAddress)
        Private ReadOnly _headers As New List(Of KeyValuePair(Of String, String))
        Private ReadOnly _attachments As New List(Of MimeEntity)
        Private ReadOnly _related As New List(Of KeyValuePair(Of String, String))
        Private _textBody As String
        Private _htmlBody As String
        Private _signingCert As Cert
        Private ReadOnly _log As New LastError()

        Public Property FromName As String = ""
        Public Property FromAddress As String = ""
        Public Property ReplyTo As String = ""
        Public Property Subject As String = ""
        Public Property Charset As String = "utf-8"
        Public Property ReturnReceipt As Boolean
        Public Property SendSigned As Boolean

        Public ReadOnly Property LastErrorText As String
            Get
                Return _log.Text
            End Get
        End Property
        ' Related items are always sent with a Content-ID and a Content-Location, so both kinds of HTML reference resolve.
        ' Set on a message read from a POP3 server.
        Public Property Uidl As String = ""
        ' The Date header, in local time.
        Public Property EmailDate As DateTime = DateTime.Now

        Public Sub New()
        End Sub

        ''' <summary>A message read from a server.</summary>
        Friend Sub New(ByVal message As MimeMessage, ByVal uid As String)
            Dim from As MailboxAddress = message.From.Mailboxes.FirstOrDefault()
            If from IsNot Nothing Then
                FromName = from.Name
                FromAddress = from.Address
            End If
            _to.AddRange(message.To.Mailboxes)
            _cc.AddRange(message.Cc.Mailboxes)
            Subject = If(message.Subject, "")
            _textBody = message.TextBody
            _htmlBody = message.HtmlBody
            _attachments.AddRange(message.Attachments)
            EmailDate = message.Date.LocalDateTime
            Uidl = If(uid, "")
        End Sub

        ''' <summary>"Name &lt;address&gt;"; setting it sets FromName and FromAddress.</summary>
        Public Property From As String
            Get
                Return New MailboxAddress(FromName, FromAddress).ToString()
            End Get
            Set(ByVal value As String)
                Dim address As MailboxAddress = Nothing
                If MailboxAddress.TryParse(value, address) Then
                    FromName = address.Name
                    FromAddress = address.Address
                Else
                    FromName = ""
                    FromAddress = value
                End If
            End Set
        End Property

        ''' <summary>The plain-text body, or the HTML body where the message has no plain one.</summary>
        Public Property Body As String
            Get
                Return If(_textBody, If(_htmlBody, ""))
            End Get
            Set(ByVal value As String)
                _textBody = value
            End Set
        End Property

        Public ReadOnly Property NumAttachments As Integer
            Get
                Return _attachments.Count
            End Get
        End Property

        Public ReadOnly Property NumTo As Integer
            Get
                Return _to.Count
            End Get
        End Property

        Public Function AddTo(ByVal friendlyName As String, ByVal emailAddress As String) As Boolean
            Return AddAddress(_to, friendlyName, emailAddress)
        End Function

        Public Function AddCC(ByVal friendlyName As String, ByVal emailAddress As String) As Boolean
            Return AddAddress(_cc, friendlyName, emailAddress)
        End Function

        Public Function AddBcc(ByVal friendlyName As String, ByVal emailAddress As String) As Boolean
            Return AddAddress(_bcc, friendlyName, emailAddress)
        End Function

        Private Shared Function AddAddress(ByVal list As List(Of MailboxAddress), ByVal friendlyName As String, ByVal emailAddress As String) As Boolean
            Dim parsed As MailboxAddress = Nothing
            If String.IsNullOrWhiteSpace(emailAddress) OrElse Not MailboxAddress.TryParse(emailAddress.Trim(), parsed) Then Return False
            list.Add(New MailboxAddress(DecodeName(friendlyName), parsed.Address))
            Return True
        End Function

        ' A name that the caller already MIME-encoded is decoded here, so that it is not encoded twice.
        Private Shared Function DecodeName(ByVal name As String) As String
            name = If(name, "")
            If name.StartsWith("=?") Then Return MimeKit.Utils.Rfc2047.DecodeText(System.Text.Encoding.ASCII.GetBytes(name))
            Return name
        End Function

        Public Sub AddHeaderField(ByVal fieldName As String, ByVal fieldValue As String)
            _headers.Add(New KeyValuePair(Of String, String)(fieldName, fieldValue))
        End Sub

        Public Sub SetTextBody(ByVal bodyText As String, ByVal contentType As String)
            If String.Equals(contentType, "text/html", StringComparison.OrdinalIgnoreCase) Then
                _htmlBody = bodyText
            Else
                _textBody = bodyText
            End If
        End Sub

        Public Sub SetHtmlBody(ByVal html As String)
            _htmlBody = html
        End Sub

        Public Function GetHtmlBody() As String
            Return _htmlBody
        End Function

        Public Function GetPlainTextBody() As String
            Return _textBody
        End Function

        ''' <summary>Attaches the file; returns its content type, Nothing when it can't be read.</summary>
        Public Function AddFileAttachment(ByVal path As String) As String
            Try
                Dim part As New MimePart(MimeTypes.GetMimeType(path)) With {
                    .Content = New MimeContent(New System.IO.MemoryStream(System.IO.File.ReadAllBytes(path))),
                    .ContentDisposition = New ContentDisposition(ContentDisposition.Attachment),
                    .ContentTransferEncoding = ContentEncoding.Base64,
                    .FileName = System.IO.Path.GetFileName(path)}
                _attachments.Add(part)
                Return part.ContentType.MimeType
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>Adds a file that the HTML body refers to under the name filenameInHtml.</summary>
        Public Function AddRelatedFile2(ByVal path As String, ByVal filenameInHtml As String) As Boolean
            If Not System.IO.File.Exists(path) Then Return False
            _related.Add(New KeyValuePair(Of String, String)(path, filenameInHtml))
            Return True
        End Function

        Public Function SetSigningCert(ByVal cert As Cert) As Boolean
            _log.Begin("SetSigningCert")
            _signingCert = cert
            If cert Is Nothing OrElse cert.PrivateKey Is Nothing Then Return _log.Fail("The certificate has no private key.")
            Return True
        End Function

        ''' <summary>
        ''' Dispose here only empties the attachment and related-file lists, and leaves recipients,
        ''' headers, bodies and the signing certificate in place. Chilkat's Dispose releases the
        ''' whole underlying object instead.
        ''' </summary>
        Public Sub Dispose()
            _attachments.Clear()
            _related.Clear()
        End Sub

        Friend ReadOnly Property Recipients As Integer
            Get
                Return _to.Count + _cc.Count + _bcc.Count
            End Get
        End Property

        ''' <summary>The MIME message, signed when SendSigned is set.</summary>
        Friend Function ToMime() As MimeMessage
            Dim message As New MimeMessage()
            message.From.Add(New MailboxAddress(DecodeName(FromName), FromAddress))
            If ReplyTo <> "" Then message.ReplyTo.Add(MailboxAddress.Parse(ReplyTo))
            message.To.AddRange(_to)
            message.Cc.AddRange(_cc)
            message.Bcc.AddRange(_bcc)
            message.Subject = If(Subject, "")
            If ReturnReceipt Then message.Headers.Add("Disposition-Notification-To", FromAddress)
            For Each h As KeyValuePair(Of String, String) In _headers
                message.Headers.Add(h.Key, h.Value)
            Next
            Dim builder As New BodyBuilder()
            builder.TextBody = _textBody
            builder.HtmlBody = _htmlBody
            For Each related As KeyValuePair(Of String, String) In _related
                Dim resource As MimeEntity = builder.LinkedResources.Add(related.Key)
                resource.ContentLocation = New Uri(related.Value, UriKind.Relative)
                resource.ContentId = MimeKit.Utils.MimeUtils.GenerateMessageId()
            Next
            For Each attachment As MimeEntity In _attachments
                builder.Attachments.Add(attachment)
            Next
            message.Body = builder.ToMessageBody()
            Dim encoding As System.Text.Encoding = GetCharset(Charset)
            For Each part As TextPart In message.BodyParts.OfType(Of TextPart)()
                If Not part.IsAttachment Then part.SetText(encoding, part.Text)
            Next
            Dim body As MimeEntity = message.Body
            If SendSigned Then
                If _signingCert Is Nothing OrElse _signingCert.PrivateKey Is Nothing Then
                    Throw New InvalidOperationException("SendSigned is set but no signing certificate with a private key was given.")
                End If
                Using ctx As New TemporarySecureMimeContext()
                    body = MultipartSigned.Create(ctx, New CmsSigner(_signingCert.Chain, _signingCert.PrivateKey), body)
                End Using
                message.Body = body
            End If
            Return message
        End Function
    End Class

    Public Class EmailBundle
        Friend ReadOnly Items As New List(Of Email)

        Public ReadOnly Property MessageCount As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Public Function GetEmail(ByVal index As Integer) As Email
            Return If(index >= 0 AndAlso index < Items.Count, Items(index), Nothing)
        End Function
    End Class

    Public Class Cert
        Friend Chain As Org.BouncyCastle.X509.X509Certificate()
        Friend PrivateKey As AsymmetricKeyParameter

        ''' <summary>
        ''' Dispose here only drops the chain and key references. After that, ToMime on an Email
        ''' that holds this Cert with SendSigned set throws InvalidOperationException, because
        ''' PrivateKey is Nothing. Chilkat's Dispose releases the native certificate object instead.
        ''' </summary>
        Public Sub Dispose()
            Chain = Nothing
            PrivateKey = Nothing
        End Sub
    End Class

    Public Class CertStore
        Private ReadOnly _log As New LastError()
        Private ReadOnly _certs As New List(Of Cert)

        Public ReadOnly Property LastErrorText As String
            Get
                Return _log.Text
            End Get
        End Property

        Public Function LoadPfxFile(ByVal pfxPath As String, ByVal password As String) As Boolean
            _log.Begin("LoadPfxFile")
            Try
                Dim store As Pkcs12Store = New Pkcs12StoreBuilder().Build()
                Using fs As System.IO.FileStream = System.IO.File.OpenRead(pfxPath)
                    store.Load(fs, If(password, "").ToCharArray())
                End Using
                For Each name As String In store.Aliases
                    Dim cert As New Cert()
                    If store.IsKeyEntry(name) Then
                        cert.PrivateKey = store.GetKey(name).Key
                        cert.Chain = store.GetCertificateChain(name).Select(Function(e) e.Certificate).ToArray()
                    Else
                        cert.Chain = {store.GetCertificate(name).Certificate}
                    End If
                    _certs.Add(cert)
                    _log.Add("Certificate: " & cert.Chain(0).SubjectDN.ToString())
                Next
                Return True
            Catch ex As Exception
                Return _log.Fail(ex)
            End Try
        End Function

        ''' <summary>The certificate whose subject E (email address) is the one given.</summary>
        Public Function FindCertBySubjectE(ByVal emailAddress As String) As Cert
            _log.Begin("FindCertBySubjectE")
            For Each cert As Cert In _certs
                If SubjectEmails(cert).Contains(emailAddress, StringComparer.OrdinalIgnoreCase) Then Return cert
            Next
            _log.Fail("No certificate has the subject E " & emailAddress)
            Return Nothing
        End Function

        ''' <summary>The certificate that names the email address as an RFC 822 name (subject alternative name or subject E).</summary>
        Public Function FindCertByRfc822Name(ByVal emailAddress As String) As Cert
            _log.Begin("FindCertByRfc822Name")
            For Each cert As Cert In _certs
                Dim names As New List(Of String)(SubjectEmails(cert))
                Dim alternatives = cert.Chain(0).GetSubjectAlternativeNames()
                If alternatives IsNot Nothing Then
                    For Each entry In alternatives
                        If CInt(entry(0)) = Org.BouncyCastle.Asn1.X509.GeneralName.Rfc822Name Then names.Add(CStr(entry(1)))
                    Next
                End If
                If names.Contains(emailAddress, StringComparer.OrdinalIgnoreCase) Then Return cert
            Next
            _log.Fail("No certificate has the RFC 822 name " & emailAddress)
            Return Nothing
        End Function

        Private Shared Function SubjectEmails(ByVal cert As Cert) As IList(Of String)
            Return cert.Chain(0).SubjectDN.GetValueList(Org.BouncyCastle.Asn1.X509.X509Name.EmailAddress)
        End Function

        ''' <summary>
        ''' Dispose here only empties the loaded list, so later FindCertBySubjectE or
        ''' FindCertByRfc822Name calls return Nothing until LoadPfxFile runs again. Chilkat's
        ''' Dispose releases the native store object instead.
        ''' </summary>
        Public Sub Dispose()
            _certs.Clear()
        End Sub
    End Class

End Namespace
