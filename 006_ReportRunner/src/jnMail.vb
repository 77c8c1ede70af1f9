Imports Chilkat

Partial Module jnMail
    '*********************************************************************************************************************************************************************************
    'Module 'jnMail' contains all variables, routines, and functions related to sending and receiving and delivering E-mails
    '
    'OPTIONS MENU MAIL TAB STORES THE FOLLOWING VALUES CORRESPONDING TO BELOW IN THE REGISTRY IF CONNECTING TO REGISTRY:
    '
    '    1) MAIL PROGRAM - ALWAYS SSrs
    '    2) Delivery Method OF E-mails - ASK FIRST
    '    3) SMTP Server address
    '    4) Port - ALWAYS mail "25"
    '
    '*********************************************************************************************************************************************************************************

    '**************************************************************
    '**************************************************************
    '**************************************************************
    '*** SMTP Mail Send ******************************************
    '**************************************************************
    '**************************************************************
    '**************************************************************


    '**************************************************************
    '*** SMTP Mail Configuration Settings*************************
    '**************************************************************

    '.....General SMTP Mail Settings
    Friend strBatchEmailAuthorizedDomains As String = ""
    Friend strWebPortalEmailAuthorizedDomains As String = ""
    Public strMailServer As String = ""                 ' account mail server
    Public strMailID As String = ""                     ' account mail ID
    Public strMailPassword As String = ""               ' account mail password
    ''' <summary>
    ''' This default matches the fallback in jnGetMailPort. Keep the two in step.
    ''' </summary>
    Public intPort As Integer = 25                      ' account mail port, default 25, but different ISPs use different ports. 25, 50, 2000, 2500, 8080, 8888, 8889, 8000, 2525, etc.
    Public bUseSSL As Boolean = False
    Public bUseTLS As Boolean = False
    Friend bReturnReceiptRequested As Boolean = False
    Public strMailSSLTLSAllowedCiphers As String = ""   ' when bUseSSL is True....account mail server Allowed Ciphers. Separated by commas if multiple. Example: "RC4-MD5, RC4-SHA" 
    ''' <summary>
    ''' After jnClearMailSettings this holds "Auto-Negotiate" when the registry value is empty or
    ''' "0".
    ''' </summary>
    Public strMailSSLTLSProtocol As String = ""         ' when bUseSSL is True....account mail server Secure Mail Protocol: SSLv3, TLSv1, TLSv2
    Public strMailSubject As String = ""                ' description of Mail delivery subject
    Public strMailFromAddress As String = ""
    Public strMailFromName As String = ""
    Public strMailArrayListTo As ArrayList = New ArrayList()
    Public strMailArrayListCC As ArrayList = New ArrayList()
    Public strMailArrayListBCC As ArrayList = New ArrayList()
    Public strMailArrayListFileAttachments As ArrayList = New ArrayList()
    Public strMailFileAttachmentsDescription As String = ""
    Public strIMAPServer As String = ""
    Public intIMAPPort As Integer = 143
    Public strIMAPBox As String = ""
    ''' <summary>
    ''' These three defaults match the fallbacks in jnGetSMTPTimeOutRead, jnGetSMTPTimeOutConnect
    ''' and jnGetSMTPErrorRetries.
    ''' </summary>
    Public intSMTPTimeOutRead As Integer = 60       ' Default SMTP Read Timeout Connect Time
    Public intSMTPTimeOutConnect As Integer = 30    'Default SMTP Connection Timeout
    Public intSMTPErrorRetries As Integer = 3       ' Default SMTP Error Retries
    ''' <summary>
    ''' jnClearMailSettings sets this same name for every product except CPSPRO, which gets an empty
    ''' string.
    ''' </summary>
    Public strChilkatForm As String = "chilkatsoft80.dll"     ' determine either 64 bit or 32 bit so proper dll loaded
    Friend strTempDirectoryForAutoHTMLImages As String = ""

    Friend bAppendSentFolder As Boolean = False

    ''' <summary>
    ''' A single module-level instance is shared by every caller in the process. WithEvents lets
    ''' handlers attach to its events with Handles.
    ''' </summary>
    Public WithEvents ckMailMan As New Chilkat.MailMan()

    ''' <summary>
    ''' Only these four fields are overwritten. SSL, TLS, ciphers, IMAP and timeouts keep whatever
    ''' values they last held. Running jnClearMailSettings afterwards replaces the server and port
    ''' with registry values and blanks the ID and password.
    ''' </summary>
    Friend Sub SetMireNiaReportRunnerSMTPServerSettings()
        jnLogText("")
        strMailServer = gProgramGlobalSettings.gSMTPServer
        strMailID = gProgramGlobalSettings.gSMTPID
        strMailPassword = gProgramGlobalSettings.gSMTPPassword
        intPort = gProgramGlobalSettings.gSMTPPort
        Dim bLogged As Boolean = jnLogText("")
    End Sub

    '*************************************************************************
    'Module_jnMail : jnGetMailServer
    '
    '   DESCRIPTION: get the mail server name from registry and return it to calling routine
    '
    '   RETURNS: value from registry and return it to calling routine
    '*************************************************************************
    Public Function jnGetMailServer() As String
        ' No default is applied here, unlike the port and SSL getters.
        jnGetMailServer = jnReg.jnGetRegValueString(enuMail, "SMTPMailServer")
    End Function

    '*************************************************************************
    'Module_jnMail : jnGetMailFromAddress
    '
    '   DESCRIPTION: get the mail FROM Address name from registry and return it to calling routine
    '
    '   RETURNS: value from registry and return it to calling routine
    '*************************************************************************
    Public Function jnGetMailFromAddress() As String
        ' The sender address is trimmed. The server name and sender name getters return the
        ' registry string untrimmed.
        jnGetMailFromAddress = jnTrim(jnReg.jnGetRegValueString(enuMail, "SMTPMailFromAddress"))
    End Function

    '*************************************************************************
    'Module_jnMail : jnGetMailFromName
    '
    '   DESCRIPTION: get the mail FROM Name name from registry and return it to calling routine
    '
    '   RETURNS: value from registry and return it to calling routine
    '*************************************************************************
    Public Function jnGetMailFromName() As String
        jnGetMailFromName = jnReg.jnGetRegValueString(enuMail, "SMTPMailFromName")
    End Function

    '*************************************************************************
    'Module_jnMail : jnGetMailAuthID
    '
    '   DESCRIPTION: get the mail server Authentication name from registry and return it to calling routine
    '
    '   RETURNS: value from registry and return it to calling routine
    '*************************************************************************
    Public Function jnGetMailAuthID() As String
        jnGetMailAuthID = jnReg.jnGetRegValueString(enuMail, "SMTPAuthID")
    End Function

    '*************************************************************************
    'Module_jnMail : jnGetMailPort
    '
    '   DESCRIPTION: get the mail server port from registry and return it to calling routine
    '
    '   RETURNS: value from registry and return it to calling routine
    '*************************************************************************
    Public Function jnGetMailPort() As Integer
        Dim strReturn As String = "25"
        strReturn = jnTrim(jnReg.jnGetRegValueString(enuMail, "SMTPPort"))
        ' Only an empty or "0" value falls back to 25. Any other text goes to jnMakeNumeric
        ' unchecked, unlike the IMAP port, which is tested with IsNumeric first.
        If strReturn = "" Or strReturn = "0" Then strReturn = "25" ' if not set, return default 25
        Return jnMakeNumeric(strReturn)
    End Function

    '*************************************************************************
    'Module_jnMail : jnGetMailSSL
    '
    '   DESCRIPTION: get the USE SSL setting for the mail server from registry and return it to calling routine
    '
    '   RETURNS: value from registry and return it to calling routine
    '*************************************************************************
    Public Function jnGetMailSSL() As Boolean
        Dim strReturn As String = "False"
        strReturn = jnTrim(jnReg.jnGetRegValueString(enuMail, "SMTPServerSSLVerify"))
        ' Only "" and "0" are forced to "False". Every other value is left for jnMakeBoolean to
        ' interpret.
        If strReturn = "" Or strReturn = "0" Then strReturn = "False" ' if not set, return default False
        Return jnMakeBoolean(strReturn)
    End Function

    '*************************************************************************
    'Module_jnMail : jnGetMailTLS
    '
    '   DESCRIPTION: get the USE TLS setting for the mail server from registry and return it to calling routine
    '
    '   RETURNS: value from registry and return it to calling routine
    '*************************************************************************
    Public Function jnGetMailTLS() As Boolean
        Dim strReturn As String = "False"
        strReturn = jnTrim(jnReg.jnGetRegValueString(enuMail, "SMTPServerTLSVerify"))
        ' Same rule as jnGetMailSSL: "" and "0" become "False", and anything else goes to
        ' jnMakeBoolean.
        If strReturn = "" Or strReturn = "0" Then strReturn = "False" ' if not set, return default False
        Return jnMakeBoolean(strReturn)
    End Function

    '*************************************************************************
    'Module_jnMail : jnGetMailSSLTLSAllowedCiphers
    '
    '   DESCRIPTION: get the USE SSL Mail Server AllowedCiphers  from registry and return it to calling routine
    '
    '   RETURNS: value from registry and return it to calling routine
    '*************************************************************************
    Public Function jnGetMailSSLTLSAllowedCiphers() As String
        Dim strReturn As String = ""
        strReturn = jnTrim(jnReg.jnGetRegValueString(enuMail, "SMTPServerSSLTLSAllowedCiphers"))
        ' A stored "0" counts as unset, so the result is empty, which means no cipher list.
        If strReturn = "" Or strReturn = "0" Then strReturn = "" ' if not set, no settings
        Return strReturn
    End Function

    '*************************************************************************
    'Module_jnMail : jnGetMailSSLTLSProtocol
    '
    '   DESCRIPTION: get the USE SSL Mail Server Protocol AllowedCiphers  from registry and return it to calling routine
    '   possible values are SSLv3, TLSv1, TLSv2
    '
    '   RETURNS: value from registry and return it to calling routine
    '*************************************************************************
    Public Function jnGetMailSSLTLSProtocol() As String
        Dim strReturn As String = "Auto-Negotiate"
        ' This overwrites the initial value, so the default is applied only by the next line, when
        ' the stored value is empty or "0".
        strReturn = jnTrim(jnReg.jnGetRegValueString(enuMail, "SMTPSSLTLSProtocol"))
        If strReturn = "" Or strReturn = "0" Then strReturn = "Auto-Negotiate" ' if not set, return default Auto-Negotiate
        Return strReturn
    End Function

    '*************************************************************************
    'Module_jnMail : jnGetMailIMAPServer
    '
    '   DESCRIPTION: get the mail IMAP Server name from registry and return it to calling routine
    '
    '   RETURNS: value from registry and return it to calling routine
    '*************************************************************************
    Public Function jnGetIMAPServer() As String
        jnGetIMAPServer = jnReg.jnGetRegValueString(enuMail, "IMAPServer")
        ' Values that fail IsStringSimple are returned as empty, not passed through.
        If Not IsStringSimple(jnGetIMAPServer) Then
            jnGetIMAPServer = ""
        End If
    End Function

    '*************************************************************************
    'Module_jnMail : jnGetIMAPPort
    '
    '   DESCRIPTION: get the mail IMAP server port from registry and return it to calling routine
    '
    '   RETURNS: value from registry and return it to calling routine
    '*************************************************************************
    Public Function jnGetIMAPPort() As Integer
        Dim strPort As String = jnReg.jnGetRegValueString(enuMail, "IMAPPort")
        ' No range check is made. "abc" gives 143, but "0" or a negative number passes IsNumeric
        ' and is returned as it stands.
        If Not IsStringSimple(strPort) OrElse Not IsNumeric(strPort) Then strPort = "143" ' if not set, return default 143
        Return jnMakeNumeric(strPort)
    End Function

    '*************************************************************************
    'Module_jnMail : jnGetIMAPBox
    '
    '   DESCRIPTION: get the IMAP default box name from registry and return it to calling routine
    '
    '   RETURNS: value from registry and return it to calling routine
    '*************************************************************************
    Public Function jnGetIMAPBox() As String
        jnGetIMAPBox = jnReg.jnGetRegValueString(enuMail, "IMAPBox")
        ' Same rule as the IMAP server: values that fail IsStringSimple are returned as empty.
        If Not IsStringSimple(jnGetIMAPBox) Then
            jnGetIMAPBox = ""
        End If
    End Function

    '*************************************************************************
    'Module_jnMail : jnGetSMTPTimeOutRead
    '
    '   DESCRIPTION: get the SMTP READ Timeout from registry and return it to calling routine
    '   default 60
    '   RETURNS: value from registry and return it to calling routine
    '*************************************************************************
    Public Function jnGetSMTPTimeOutRead() As Integer
        Dim strTimeOut As String = jnReg.jnGetRegValueString(enuMail, "SMTPTimeOutRead")
        ' A numeric "0" is returned as it stands. Only empty or non-numeric text gets the default
        ' 60, so here zero is not treated as unset the way it is for the SMTP port.
        If Not IsStringSimple(strTimeOut) OrElse Not IsNumeric(strTimeOut) Then strTimeOut = "60" ' if not set, return default 60
        Return jnMakeNumeric(strTimeOut)
    End Function

    '*************************************************************************
    'Module_jnMail : jnGetSMTPTimeOutConnect
    '
    '   DESCRIPTION: get the SMTP CONNECTION Timeout from registry and return it to calling routine
    '   default 30
    '   RETURNS: value from registry and return it to calling routine
    '*************************************************************************
    Public Function jnGetSMTPTimeOutConnect() As Integer
        Dim strTimeOut As String = jnReg.jnGetRegValueString(enuMail, "SMTPTimeOutConnect")
        ' Same rule as the read timeout: numeric text, including zero, is kept, and anything else
        ' becomes 30.
        If Not IsStringSimple(strTimeOut) OrElse Not IsNumeric(strTimeOut) Then strTimeOut = "30" ' if not set, return default 30
        Return jnMakeNumeric(strTimeOut)
    End Function

    '*************************************************************************
    'Module_jnMail : jnGetSMTPErrorRetries
    '
    '   DESCRIPTION: get the SMTP ERROR RETRIES from registry and return it to calling routine
    '   default 3
    '   RETURNS: value from registry and return it to calling routine
    '*************************************************************************
    Public Function jnGetSMTPErrorRetries() As Integer
        Dim strReturn As String = jnReg.jnGetRegValueString(enuMail, "SMTPErrorRetries")
        ' Numeric text, including zero, is kept. Anything else becomes 3 retries.
        If Not IsStringSimple(strReturn) OrElse Not IsNumeric(strReturn) Then strReturn = "3" ' if not set, return default 3
        Return jnMakeNumeric(strReturn)
    End Function

    '*************************************************************************
    'Module_jnMail : jnGetMailAuthPassword
    '
    '   DESCRIPTION: get the mail server Authentication Password name from registry and return it to calling routine
    '
    '   RETURNS: value from registry and return it to calling routine
    '*************************************************************************
    Public Function jnGetMailAuthPassword() As String
        ' The password is read through its own registry routine, apart from the plain string reads
        ' used for the other settings.
        jnGetMailAuthPassword = jnReg.jnGetRegEncryptedPassword(enuMail, "SMTPAuthPassword")
    End Function

    '*************************************************************************
    'Module_jnMail : jnClearMailSettings
    '
    '   DESCRIPTION: clear the mail server settings
    '
    '   RETURNS: none
    '*************************************************************************
    Public Sub jnClearMailSettings()
        jnLogText("Entering : " & "jnClearMailSettings")
        strMailServer = ""
        ' The server is blanked first so the test below always passes, which means the registry
        ' value always replaces any server set earlier, including one copied in by
        ' SetMireNiaReportRunnerSMTPServerSettings.
        If strMailServer = "" Then strMailServer = jnGetMailServer()
        ' ID and password are blanked here and not reloaded, even though jnGetMailAuthID and
        ' jnGetMailAuthPassword exist. They stay empty until something sets them again.
        strMailID = ""
        strMailPassword = ""
        ' jnGetMailPort already maps an empty or "0" registry value to 25. If the lookup still
        ' yields 0, the port already held is kept, and the next line only steps in when that held
        ' port is also 0.
        Dim strTempPort As Integer = jnGetMailPort()      ' returns port from Registry or 25 if not existing
        If strTempPort <> 0 Then intPort = strTempPort
        If intPort = 0 Then intPort = 25        ' default port to 25 if not set
        bUseSSL = jnGetMailSSL()    ' gets the value from the registry
        bUseTLS = jnGetMailTLS()    ' gets the value from the registry
        bReturnReceiptRequested = jnGetIsReturnReceiptRequested()
        strMailSSLTLSAllowedCiphers = jnGetMailSSLTLSAllowedCiphers()
        strMailSSLTLSProtocol = jnGetMailSSLTLSProtocol()
        strIMAPServer = jnGetIMAPServer()
        intIMAPPort = jnGetIMAPPort()
        strIMAPBox = jnGetIMAPBox()
        intSMTPTimeOutRead = jnGetSMTPTimeOutRead()
        intSMTPTimeOutConnect = jnGetSMTPTimeOutConnect()
        intSMTPErrorRetries = jnGetSMTPErrorRetries()
        ' Per-message fields are reset so that the subject, sender, recipients and attachments of
        ' one report are not carried into the next.
        strMailSubject = ""
        strMailFromAddress = ""
        strMailFromName = ""
        jnClearArrayList(strMailArrayListTo)
        jnClearArrayList(strMailArrayListCC)
        jnClearArrayList(strMailArrayListBCC)
        jnClearArrayList(strMailArrayListFileAttachments)    ' new
        strMailFileAttachmentsDescription = ""
        ' The product name is trimmed and upper-cased before the compare, so case and padding in
        ' gProductShortName do not matter. For CPSPRO the dll name is left empty. Both other
        ' branches set the same name, so the command-line flag does not change the result.
        If Trim(UCase(gProgramGlobalSettings.gProductShortName)) <> enuProductShortName.CPSPRO Then
            If gProgramGlobalSettings.gbRunningCommandLine Then
                strChilkatForm = "chilkatsoft80.dll"
            Else
                strChilkatForm = "chilkatsoft80.dll"
            End If
        Else
            strChilkatForm = ""
        End If
        strTempDirectoryForAutoHTMLImages = ""
        Dim bLogged As Boolean = jnLogText("Leaving : " & "jnClearMailSettings")
    End Sub

End Module
