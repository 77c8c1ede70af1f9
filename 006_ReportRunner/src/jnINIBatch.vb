' Finds per-batch companion files that sit next to the current XML report file and reads mail and
' printer settings from them. Each companion path is built by dropping a fixed number of trailing
' characters from the XML base name and adding a new extension: ".ini" for settings, ".xml" for
' the mail header and footer. Every setting getter locates the INI file again, reads one key from
' the settings section, logs non-empty values, and for some fields falls back to directory or
' constant defaults. The code reads the shared current XML file name, the notification-report
' flags and the context title, so callers must set them before calling any getter. Option Compare
' Text makes the = and <> string tests case-insensitive.
Option Compare Text

Partial Module jnINIBatch

    ''' <summary>
    ''' Returns the batch INI path if that file exists, otherwise "". The suffix is removed by
    ''' count, not matched. For example, a 15-character base name and a 4-character
    ''' C_INI_DEFAULT_FILE_APPEND keep the first 11 characters, then ".ini" is added in the same
    ''' folder.
    ''' </summary>
    Public Function jnINICheckForBatchINIFile(Optional strWork As String = "") As String
        jnINICheckForBatchINIFile = ""
        ' With no usable argument, the current XML file name is used. Lowercasing here only feeds
        ' the emptiness test; the original casing is kept for the path.
        If cJNS.jnStringStrip(cJNS.jnLCase(strWork), "") = "" Then
            strWork = cXF.gCurrentXMLFileName
        End If
        ' If there is still no file name, the function returns "" without touching the disk.
        If cJNS.jnStringStrip(cJNS.jnLCase(strWork), "") <> "" Then
            strWork = cIO.jnIOPath(strWork) & Left$(cIO.jnIOFileNameGetWOExt(strWork), cJNS.jnLen(cIO.jnIOFileNameGetWOExt(strWork)) - cJNS.jnLen(C_INI_DEFAULT_FILE_APPEND)) & ".ini"
            'now check if this xml's ini file exists - if so, we'll use the settings in the ini file instead of the standard ones...
            If cIO.jnIOFileExists(strWork) Then
                ' This path is logged on every successful call, so each getter below that calls
                ' this function logs it again.
                BLOG("-" & strWork)
                jnINICheckForBatchINIFile = strWork
            Else
                jnINICheckForBatchINIFile = ""
            End If
        End If
        Return jnINICheckForBatchINIFile
    End Function

    ''' <summary>
    ''' Finds the mail header file using the C_MH_DEFAULT_FILE_APPEND length and a ".xml" extension.
    ''' Notification reports always get "", as does a missing file.
    ''' </summary>
    Public Function jnINICheckForMailHeaderFile() As String
        jnINICheckForMailHeaderFile = ""

        If bIsANotificationReport = False Then
            Dim strWork As String = cXF.gCurrentXMLFileName
            If cJNS.jnStringStrip(cJNS.jnLCase(strWork), "") <> "" Then
                strWork = cIO.jnIOPath(strWork) & Left$(cIO.jnIOFileNameGetWOExt(strWork), cJNS.jnLen(cIO.jnIOFileNameGetWOExt(strWork)) - cJNS.jnLen(C_MH_DEFAULT_FILE_APPEND)) & ".xml"
                'now check if this xml's header file exists - if so, we'll use the settings in the ini file instead of the standard ones...
                If cIO.jnIOFileExists(strWork) Then
                    BLOG("-" & strWork)
                    jnINICheckForMailHeaderFile = strWork
                Else
                    jnINICheckForMailHeaderFile = ""
                End If
            End If
        End If

        Return jnINICheckForMailHeaderFile
    End Function

    ''' <summary>
    ''' Works like the header lookup but uses the C_MF_DEFAULT_FILE_APPEND length. It also returns
    ''' "" for notification reports.
    ''' </summary>
    Public Function jnINICheckForMailFooterFile() As String
        jnINICheckForMailFooterFile = ""
        If bIsANotificationReport = False Then
            Dim strWork As String = cXF.gCurrentXMLFileName
            If cJNS.jnStringStrip(cJNS.jnLCase(strWork), "") <> "" Then
                strWork = cIO.jnIOPath(strWork) & Left$(cIO.jnIOFileNameGetWOExt(strWork), cJNS.jnLen(cIO.jnIOFileNameGetWOExt(strWork)) - cJNS.jnLen(C_MF_DEFAULT_FILE_APPEND)) & ".xml"
                'now check if this xml's footer file exists - if so, we'll use the settings in the ini file instead of the standard ones...
                If cIO.jnIOFileExists(strWork) Then
                    BLOG("-" & strWork)
                    jnINICheckForMailFooterFile = strWork
                Else
                    jnINICheckForMailFooterFile = ""
                End If

            End If
        End If
        Return jnINICheckForMailFooterFile
    End Function

    ''' <summary>
    ''' Builds the subject from the function-name variable, since there is no explicit Return. An
    ''' INI value wins; otherwise the subject comes from the fallback chain below.
    ''' </summary>
    Public Function jnINICheckForMailSubject() As String
        Dim strIniFile As String = jnINICheckForBatchINIFile("")
        ' The batch INI is ignored only when both flags are True. Every mail getter in this module
        ' repeats this test, but the printer and newsletter getters do not.
        If bIsANotificationReport = True And bUseBatchSpecificINISettingsOnNotificationReports = True Then strIniFile = ""
        jnINICheckForMailSubject = ""
        If cJNS.jnStringStrip(strIniFile, "") <> "" Then
            jnINICheckForMailSubject = cIniHelper.jnIniLoadValue(strIniFile, C_INI_SETTINGS_SECTION, C_INI_MAIL_SUBJECT, "")
            If cJNS.jnStringStrip(jnINICheckForMailSubject, "") <> "" Then
                BLOG(C_INI_MAIL_SUBJECT & ": " & jnINICheckForMailSubject)
            End If
        Else
            jnINICheckForMailSubject = ""
        End If

        ' Fallback when the INI gives nothing. If the XML file name has no parenthetical part, the
        ' subject is the context marker constant. If it has one, the subject is taken from the
        ' context title's parenthetical part, or is "Automated" when the title has none.
        If cJNS.jnStringStrip(jnINICheckForMailSubject, "") = "" Then
            If cJNS.jnStringStrip(cJNS.jnParentheticalClipper(cXF.gCurrentXMLFileName, C_PAREN_START, C_PAREN_END, False), "") <> "" Then
                If cJNS.jnStringStrip(cJNS.jnParentheticalClipper(gCurrentContextTitle, C_PAREN_START, C_PAREN_END, False), "") <> "" Then
                    ' The start delimiter passed here is C_PAREN_START joined with the context
                    ' marker, unlike the plain C_PAREN_START used in the two tests above.
                    jnINICheckForMailSubject = cJNS.jnParentheticalClipper(gCurrentContextTitle, C_PAREN_START & C_EXCEPTION_REPORT_CONTEXT_MARKER, C_PAREN_END, False)
                Else
                    jnINICheckForMailSubject = "Automated"
                End If
            Else
                jnINICheckForMailSubject = C_EXCEPTION_REPORT_CONTEXT_MARKER
            End If
        End If

    End Function

    ''' <summary>
    ''' The sender name comes from the INI first, then from the directory default. If neither gives
    ''' a value, "" is returned.
    ''' </summary>
    Public Function jnINICheckForMailFromName() As String
        Dim strIniFile As String = jnINICheckForBatchINIFile("")
        If bIsANotificationReport = True And bUseBatchSpecificINISettingsOnNotificationReports = True Then strIniFile = ""
        jnINICheckForMailFromName = ""
        If cJNS.jnStringStrip(strIniFile, "") <> "" Then
            jnINICheckForMailFromName = cIniHelper.jnIniLoadValue(strIniFile, C_INI_SETTINGS_SECTION, C_INI_MAIL_FROM_NAME, "")
            If cJNS.jnStringStrip(jnINICheckForMailFromName, "") <> "" Then
                BLOG(C_INI_MAIL_FROM_NAME & ": " & jnINICheckForMailFromName)
            End If
        Else
            jnINICheckForMailFromName = ""
        End If
        If cJNS.jnStringStrip(jnINICheckForMailFromName, "") = "" Then
            jnINICheckForMailFromName = cADHelper.jnADGetDefaultFromName()
            If cJNS.jnStringStrip(jnINICheckForMailFromName, "") <> "" Then
                BLOG("from form: " & cXF.gProductShortName & "(from name) " & jnINICheckForMailFromName)
            Else
                jnINICheckForMailFromName = ""
            End If
        End If

    End Function

    ''' <summary>
    ''' Reads the priority from the INI and then trims it with two jnStringGet passes. These passes
    ''' run even when no INI value was found.
    ''' </summary>
    Public Function jnINICheckForMailPriority() As String
        Dim strIniFile As String = jnINICheckForBatchINIFile("")
        If bIsANotificationReport = True And bUseBatchSpecificINISettingsOnNotificationReports = True Then strIniFile = ""
        jnINICheckForMailPriority = ""

        If cJNS.jnStringStrip(strIniFile, "") <> "" Then
            jnINICheckForMailPriority = cIniHelper.jnIniLoadValue(strIniFile, C_INI_SETTINGS_SECTION, C_INI_MAIL_PRIORITY, "")
            If cJNS.jnStringStrip(jnINICheckForMailPriority, "") <> "" Then
                BLOG(C_INI_MAIL_PRIORITY & ": " & jnINICheckForMailPriority)
            End If
        Else
            jnINICheckForMailPriority = ""
        End If
        'ensure that the value returned is only the Func() return...
        jnINICheckForMailPriority = cJNS.jnStringGet(jnINICheckForMailPriority, ")")
        jnINICheckForMailPriority = cJNS.jnStringGet(jnINICheckForMailPriority, "(")
        ' An empty result after trimming becomes C_EMAIL_PRIORITY, so a missing INI file or key
        ' still yields the constant.
        If cJNS.jnStringStrip(jnINICheckForMailPriority, "") = "" Then
            jnINICheckForMailPriority = C_EMAIL_PRIORITY
        End If

    End Function

    ''' <summary>
    ''' The sender address is tried from three sources in order: the INI key, the directory default
    ''' address, then jnGetDefaultFromAddr. Each later source is used only when every earlier one
    ''' came back empty.
    ''' </summary>
    Public Function jnINICheckForMailFromAddr() As String
        Dim strIniFile As String = jnINICheckForBatchINIFile("")
        If bIsANotificationReport = True And bUseBatchSpecificINISettingsOnNotificationReports = True Then strIniFile = ""

        jnINICheckForMailFromAddr = ""
        If cJNS.jnStringStrip(strIniFile, "") <> "" Then
            jnINICheckForMailFromAddr = cIniHelper.jnIniLoadValue(strIniFile, C_INI_SETTINGS_SECTION, C_INI_MAIL_FROM_ADDR, "")
            If cJNS.jnStringStrip(jnINICheckForMailFromAddr, "") <> "" Then
                BLOG(C_INI_MAIL_FROM_ADDR & ": " & jnINICheckForMailFromAddr)
            End If
        Else
            jnINICheckForMailFromAddr = ""
        End If

        If cJNS.jnStringStrip(jnINICheckForMailFromAddr, "") = "" Then
            jnINICheckForMailFromAddr = cADHelper.jnADGetDefaultFromAddress()
        End If

        If cJNS.jnStringStrip(jnINICheckForMailFromAddr, "") = "" Then
            jnINICheckForMailFromAddr = jnGetDefaultFromAddr()
            If cJNS.jnStringStrip(jnINICheckForMailFromAddr, "") <> "" Then
                BLOG("from form: " & cXF.gProductShortName & "(from name) " & jnINICheckForMailFromAddr)
            Else
                jnINICheckForMailFromAddr = ""
            End If
        End If

    End Function

    ''' <summary>
    ''' The reply-to address has no fallback. A missing INI file or key, or a notification report
    ''' with both flags set, returns "".
    ''' </summary>
    Public Function jnINICheckForMailReplyTo() As String
        Dim strIniFile As String = jnINICheckForBatchINIFile("")
        If bIsANotificationReport = True And bUseBatchSpecificINISettingsOnNotificationReports = True Then strIniFile = ""
        jnINICheckForMailReplyTo = ""

        If cJNS.jnStringStrip(strIniFile, "") <> "" Then
            jnINICheckForMailReplyTo = cIniHelper.jnIniLoadValue(strIniFile, C_INI_SETTINGS_SECTION, C_INI_MAIL_REPLY_TO_ADDR, "")
            If cJNS.jnStringStrip(jnINICheckForMailReplyTo, "") <> "" Then
                BLOG(C_INI_MAIL_REPLY_TO_ADDR & ": " & jnINICheckForMailReplyTo)
            End If
        Else
            jnINICheckForMailReplyTo = ""
        End If

    End Function

    ''' <summary>
    ''' Reads the paper source from the batch INI without the notification-report check, so these
    ''' printer settings also apply to notification reports. A missing file or key gives "".
    ''' </summary>
    Public Function jnINICheckForPrinterPaperSource() As String
        Dim strIniFile As String = jnINICheckForBatchINIFile("")
        jnINICheckForPrinterPaperSource = ""

        If cJNS.jnStringStrip(strIniFile, "") <> "" Then
            jnINICheckForPrinterPaperSource = cIniHelper.jnIniLoadValue(strIniFile, C_INI_SETTINGS_SECTION, C_INI_PRINTER_PAPER_SOURCE, "")
            If cJNS.jnStringStrip(jnINICheckForPrinterPaperSource, "") <> "" Then
                BLOG(C_INI_PRINTER_PAPER_SOURCE & ": " & jnINICheckForPrinterPaperSource)
            End If
        Else
            jnINICheckForPrinterPaperSource = ""
        End If

    End Function

    ''' <summary>
    ''' Same INI-only lookup as the paper source, for the paper source code key. It also returns ""
    ''' when the key or file is missing.
    ''' </summary>
    Public Function jnINICheckForPrinterPaperSourceCode() As String
        Dim strIniFile As String = jnINICheckForBatchINIFile("")
        jnINICheckForPrinterPaperSourceCode = ""

        If cJNS.jnStringStrip(strIniFile, "") <> "" Then
            jnINICheckForPrinterPaperSourceCode = cIniHelper.jnIniLoadValue(strIniFile, C_INI_SETTINGS_SECTION, C_INI_PRINTER_PAPER_SOURCE_CODE, "")
            If cJNS.jnStringStrip(jnINICheckForPrinterPaperSourceCode, "") <> "" Then
                BLOG(C_INI_PRINTER_PAPER_SOURCE_CODE & ": " & jnINICheckForPrinterPaperSourceCode)
            End If
        Else
            jnINICheckForPrinterPaperSourceCode = ""
        End If

    End Function

    ''' <summary>
    ''' Same INI-only lookup, for the paper orientation key. The value is returned as raw text, and
    ''' no check on its content is made here.
    ''' </summary>
    Public Function jnINICheckForPrinterPaperOrientation() As String
        Dim strIniFile As String = jnINICheckForBatchINIFile("")
        jnINICheckForPrinterPaperOrientation = ""

        If cJNS.jnStringStrip(strIniFile, "") <> "" Then
            jnINICheckForPrinterPaperOrientation = cIniHelper.jnIniLoadValue(strIniFile, C_INI_SETTINGS_SECTION, C_INI_PRINTER_PAPER_ORIENTATION, "")
            If cJNS.jnStringStrip(jnINICheckForPrinterPaperOrientation, "") <> "" Then
                BLOG(C_INI_PRINTER_PAPER_ORIENTATION & ": " & jnINICheckForPrinterPaperOrientation)
            End If
        Else
            jnINICheckForPrinterPaperOrientation = ""
        End If

    End Function

    ''' <summary>
    ''' Reads the newsletter-format flag as raw text from the batch INI. Callers receive "" when
    ''' there is no INI file or no value.
    ''' </summary>
    Public Function jnINICheckForFormatBurstEmailAsHTMLNewsletterFormat() As String
        Dim strIniFile As String = jnINICheckForBatchINIFile("")
        jnINICheckForFormatBurstEmailAsHTMLNewsletterFormat = ""

        If cJNS.jnStringStrip(strIniFile, "") <> "" Then
            jnINICheckForFormatBurstEmailAsHTMLNewsletterFormat = cIniHelper.jnIniLoadValue(strIniFile, C_INI_SETTINGS_SECTION, C_INI_NEWSLETTER_FORMAT, "")
            If cJNS.jnStringStrip(jnINICheckForFormatBurstEmailAsHTMLNewsletterFormat, "") <> "" Then
                BLOG(C_INI_NEWSLETTER_FORMAT & ": " & jnINICheckForFormatBurstEmailAsHTMLNewsletterFormat)
            End If
        Else
            jnINICheckForFormatBurstEmailAsHTMLNewsletterFormat = ""
        End If

    End Function

End Module
