' Reads per-job settings from the section text returned by jnINIFindSectionStartLine: zip
' attachment names, batch triggers, date-stamp switches and PDF options. Each function does its
' own lookup instead of sharing a cached copy. Each one fetches the section text and returns a
' default when that text is empty. Otherwise it reads one key and logs a line when a usable value
' was found. The zip functions fall back to jnINIFixBooleanForFileNameParameter when the section
' gives nothing, and several fallbacks come from p-prefixed values that must already be set before
' these calls.
Imports Singletons

Partial Module jnINIBatch

#Region "INI Settings - Utility Code - Many"

    ''' <summary>
    ''' The INI value is used only when the section exists and the key is non-empty. Otherwise,
    ''' including a missing section, jnINIFixBooleanForFileNameParameter supplies the result, called
    ''' with the full path pJobSettingsFilePath &amp; pFileName and the current
    ''' pMailZipAttachmentFileName as fallback.
    ''' </summary>
    Public Function jnINICheckForMailZipAttachmentFileName() As String
        Dim zLookupINIText As String = jnINIFindSectionStartLine("")
        jnINICheckForMailZipAttachmentFileName = ""
        If zLookupINIText <> "" Then
            jnINICheckForMailZipAttachmentFileName = jnIniGetValue(zLookupINIText, "MailZipAttachmentFileName")
            If Not jnINICheckForMailZipAttachmentFileName = "" Then
                Dim zUseless = jnLogfileAdd("Found INI MailZipAttachmentFileName Setting: " & jnINICheckForMailZipAttachmentFileName)
            End If
        Else
            jnINICheckForMailZipAttachmentFileName = ""
        End If
        ' The Then branch is empty, so only an empty result reaches the Else, and a value found in
        ' the section always wins over the settings-file helper.
        If Not jnINICheckForMailZipAttachmentFileName = "" Then
        Else
            jnINICheckForMailZipAttachmentFileName = jnINIFixBooleanForFileNameParameter(pJobSettingsFilePath & pFileName, "MailZipAttachmentFileName", pMailZipAttachmentFileName)
        End If
        Return jnINICheckForMailZipAttachmentFileName
    End Function

    ''' <summary>
    ''' Same two-stage lookup as the mail version, keyed on FTPZipAttachmentFileName, with
    ''' pFTPZipAttachmentFileName as the last fallback.
    ''' </summary>
    Public Function jnINICheckForFTPZipAttachmentFileName() As String
        Dim zLookupINIText As String = jnINIFindSectionStartLine("")
        jnINICheckForFTPZipAttachmentFileName = ""
        If zLookupINIText <> "" Then
            jnINICheckForFTPZipAttachmentFileName = jnIniGetValue(zLookupINIText, "FTPZipAttachmentFileName")
            If Not jnINICheckForFTPZipAttachmentFileName = "" Then
                Dim zUseless = jnLogfileAdd("Found INI FTPZipAttachmentFileName Setting: " & jnINICheckForFTPZipAttachmentFileName)
            End If
        Else
            jnINICheckForFTPZipAttachmentFileName = ""
        End If
        If Not jnINICheckForFTPZipAttachmentFileName = "" Then
        Else
            jnINICheckForFTPZipAttachmentFileName = jnINIFixBooleanForFileNameParameter(pJobSettingsFilePath & pFileName, "FTPZipAttachmentFileName", pFTPZipAttachmentFileName)
        End If
        Return jnINICheckForFTPZipAttachmentFileName
    End Function

    ''' <summary>
    ''' Same two-stage lookup again, keyed on SharepointZipAttachmentFileName, with
    ''' pSharepointZipAttachmentFileName as the last fallback.
    ''' </summary>
    Public Function jnINICheckForSharepointZipAttachmentFileName() As String
        Dim zLookupINIText As String = jnINIFindSectionStartLine("")
        jnINICheckForSharepointZipAttachmentFileName = ""
        If zLookupINIText <> "" Then
            jnINICheckForSharepointZipAttachmentFileName = jnIniGetValue(zLookupINIText, "SharepointZipAttachmentFileName")
            If Not jnINICheckForSharepointZipAttachmentFileName = "" Then
                Dim zUseless = jnLogfileAdd("Found INI SharepointZipAttachmentFileName Setting: " & jnINICheckForSharepointZipAttachmentFileName)
            End If
        Else
            jnINICheckForSharepointZipAttachmentFileName = ""
        End If
        If Not jnINICheckForSharepointZipAttachmentFileName = "" Then
        Else
            jnINICheckForSharepointZipAttachmentFileName = jnINIFixBooleanForFileNameParameter(pJobSettingsFilePath & pFileName, "SharepointZipAttachmentFileName", pSharepointZipAttachmentFileName)
        End If
        Return jnINICheckForSharepointZipAttachmentFileName
    End Function

    ''' <summary>
    ''' Unlike the zip functions there is no second stage: a missing section or an empty key both
    ''' give "" to the caller.
    ''' </summary>
    Public Function jnINICheckForIfBadRunTriggerThisBatch() As String
        Dim zLookupINIText As String = jnINIFindSectionStartLine("")
        jnINICheckForIfBadRunTriggerThisBatch = ""
        If zLookupINIText <> "" Then
            jnINICheckForIfBadRunTriggerThisBatch = jnIniGetValue(zLookupINIText, "IfBadRunTriggerThisBatch")
            If Not jnINICheckForIfBadRunTriggerThisBatch = "" Then
                Dim zUseless = jnLogfileAdd("Found INI IfBadRunTriggerThisBatch Setting: " & jnINICheckForIfBadRunTriggerThisBatch)
            End If
        Else
            jnINICheckForIfBadRunTriggerThisBatch = ""
        End If
        Return jnINICheckForIfBadRunTriggerThisBatch
    End Function

    ''' <summary>
    ''' Mirrors the bad-run version for IfGoodRunTriggerThisBatch and also returns "" when nothing
    ''' is set.
    ''' </summary>
    Public Function jnINICheckForIfGoodRunTriggerThisBatch() As String
        Dim zLookupINIText As String = jnINIFindSectionStartLine("")
        jnINICheckForIfGoodRunTriggerThisBatch = ""
        If zLookupINIText <> "" Then
            jnINICheckForIfGoodRunTriggerThisBatch = jnIniGetValue(zLookupINIText, "IfGoodRunTriggerThisBatch")
            If Not jnINICheckForIfGoodRunTriggerThisBatch = "" Then
                Dim zUseless = jnLogfileAdd("Found INI IfGoodRunTriggerThisBatch Setting: " & jnINICheckForIfGoodRunTriggerThisBatch)
            End If
        Else
            jnINICheckForIfGoodRunTriggerThisBatch = ""
        End If
        Return jnINICheckForIfGoodRunTriggerThisBatch
    End Function

#End Region

#Region "INI Settings - Utility Code - DTStamp"

    Public Function jnINICheckForDTStampFileOnOrOffSetting() As String
        Dim zLookupINIText As String = jnINIFindSectionStartLine("")
        jnINICheckForDTStampFileOnOrOffSetting = ""
        If zLookupINIText <> "" Then
            ' The helper gets the current pDTStampFileOnOrOff and the argument 1 as its default
            ' inputs. Its result goes through jnTextToBoolean and is then converted to this
            ' function's String return type.
            jnINICheckForDTStampFileOnOrOffSetting = jnFunctionsMisc.jnTextToBoolean(jnINIGetBooleanValueWithDefaultIfNotFound(zLookupINIText, "DTStampFileOnOrOffSetting", pDTStampFileOnOrOff, 1))
            If Not jnINICheckForDTStampFileOnOrOffSetting = "" Then
                Dim zUseless = jnLogfileAdd("Found INI DTStampFileOnOrOffSetting Setting: " & jnINICheckForDTStampFileOnOrOffSetting)
            End If
        Else
            ' A missing section gives "" rather than pDTStampFileOnOrOff, so callers get no value
            ' at all instead of the module default.
            jnINICheckForDTStampFileOnOrOffSetting = ""
        End If
        Return jnINICheckForDTStampFileOnOrOffSetting
    End Function

    Public Function jnINICheckForDTStampMailOnOrOffSetting() As String
        Dim zLookupINIText As String = jnINIFindSectionStartLine("")
        jnINICheckForDTStampMailOnOrOffSetting = ""
        If zLookupINIText <> "" Then
            ' Same pattern as the file switch, defaulting from pDTStampMailOnOrOff.
            jnINICheckForDTStampMailOnOrOffSetting = jnFunctionsMisc.jnTextToBoolean(jnINIGetBooleanValueWithDefaultIfNotFound(zLookupINIText, "DTStampMailOnOrOffSetting", pDTStampMailOnOrOff, 1))
            If Not jnINICheckForDTStampMailOnOrOffSetting = "" Then
                Dim zUseless = jnLogfileAdd("Found INI DTStampMailOnOrOffSetting Setting: " & jnINICheckForDTStampMailOnOrOffSetting)
            End If
        Else
            jnINICheckForDTStampMailOnOrOffSetting = ""
        End If
        Return jnINICheckForDTStampMailOnOrOffSetting
    End Function

    Public Function jnINICheckForDTStampFTPOnOrOffSetting() As String
        Dim zLookupINIText As String = jnINIFindSectionStartLine("")
        jnINICheckForDTStampFTPOnOrOffSetting = ""
        If zLookupINIText <> "" Then
            ' Same pattern again, defaulting from pDTStampFTPOnOrOff.
            jnINICheckForDTStampFTPOnOrOffSetting = jnFunctionsMisc.jnTextToBoolean(jnINIGetBooleanValueWithDefaultIfNotFound(zLookupINIText, "DTStampFTPOnOrOffSetting", pDTStampFTPOnOrOff, 1))
            If Not jnINICheckForDTStampFTPOnOrOffSetting = "" Then
                Dim zUseless = jnLogfileAdd("Found INI DTStampFTPOnOrOffSetting Setting: " & jnINICheckForDTStampFTPOnOrOffSetting)
            End If
        Else
            jnINICheckForDTStampFTPOnOrOffSetting = ""
        End If
        Return jnINICheckForDTStampFTPOnOrOffSetting
    End Function

#End Region

#Region "INI Settings - Utility Code - PDF"

    ''' <summary>
    ''' Returns "" when the section or key is absent. Otherwise it returns the formatted value after
    ''' EncryptedSettingDecoder.Apply.
    ''' </summary>
    Public Function jnINICheckForPDFPassword() As String
        Dim zLookupINIText As String = jnINIFindSectionStartLine("")
        jnINICheckForPDFPassword = ""
        If zLookupINIText <> "" Then
            ' The read uses an empty default and is trimmed, so a key holding only spaces is
            ' handled like a missing key and takes the Else branch.
            jnINICheckForPDFPassword = Trim(jnIniGetValue(zLookupINIText, StringResources.GetString(214276), StringResources.GetString(392630), ""))
            If jnINICheckForPDFPassword <> "" Then
                ' Only non-empty values reach the decoder. The log line written next is a fixed
                ' resource message and does not include the value.
                jnINICheckForPDFPassword = EncryptedSettingDecoder.Apply(jnINICheckForPDFPassword)
                Dim zUseless = jnLogfileAdd(StringResources.GetString(613189))
            Else
                jnLogfileAdd(StringResources.GetString(613264))
                jnINICheckForPDFPassword = ""
            End If
        End If
        Return jnINICheckForPDFPassword
    End Function

    Public Function jnINICheckForPDFPasswordMaster() As String
        Dim zLookupINIText As String = jnINIFindSectionStartLine("")
        jnINICheckForPDFPasswordMaster = ""
        If zLookupINIText <> "" Then
            ' Resource string 573 serves as the lookup default and is also returned when the
            ' section is absent, where jnINICheckForPDFPassword returns "".
            jnINICheckForPDFPasswordMaster = Trim(jnIniGetValue(zLookupINIText, StringResources.GetString(214276), StringResources.GetString(392653), StringResources.GetString(573)))
            ' The default acts as a sentinel: it skips the decoder and is returned as read, while
            ' any other non-empty value is decoded and logged.
            If jnINICheckForPDFPasswordMaster <> "" And jnINICheckForPDFPasswordMaster <> StringResources.GetString(573) Then
                jnINICheckForPDFPasswordMaster = EncryptedSettingDecoder.Apply(jnINICheckForPDFPasswordMaster)
                Dim zUseless = jnLogfileAdd(StringResources.GetString(613321))
            End If
        Else
            jnINICheckForPDFPasswordMaster = StringResources.GetString(573)
        End If
        Return jnINICheckForPDFPasswordMaster
    End Function

    Public Function jnINICheckForPDFPermissions() As String
        Dim zLookupINIText As String = jnINIFindSectionStartLine("")
        Dim zDefaultPermissions As String = ""
        ' The default is chosen before the lookup by comparing what Marker0202.GetTypeName returns
        ' for gBatchLicenseEdition with a resource string. That one default then serves as the
        ' jnIniGetValue fallback and as the result when the section is missing.
        If Marker0202.GetTypeName(InstanceHolder1208.Current().gBatchLicenseEdition) = StringResources.GetString(253323) Then
            zDefaultPermissions = StringResources.GetString(613408)
        Else
            zDefaultPermissions = StringResources.GetString(613425)
        End If
        jnINICheckForPDFPermissions = ""
        If zLookupINIText <> "" Then
            jnINICheckForPDFPermissions = Trim(jnIniGetValue(zLookupINIText, StringResources.GetString(214276), StringResources.GetString(613442), zDefaultPermissions))
            ' Logging is skipped for an empty value and for the same 573 sentinel used by the
            ' master password, but the value is returned either way.
            If jnINICheckForPDFPermissions <> "" And jnINICheckForPDFPermissions <> StringResources.GetString(573) Then
                Dim zUseless = jnLogfileAdd(StringResources.GetString(613471) & jnINICheckForPDFPermissions)
            End If
        Else
            ' A missing section still yields the edition-based default rather than "", and a
            ' separate fixed message is logged for this case.
            jnINICheckForPDFPermissions = zDefaultPermissions
            Dim zUseless = jnLogfileAdd(StringResources.GetString(613552))
        End If
        Return jnINICheckForPDFPermissions
    End Function

    Public Function jnINICheckForPDFFormFieldsScriptFileName() As String
        Dim zLookupINIText As String = jnINIFindSectionStartLine("")
        jnINICheckForPDFFormFieldsScriptFileName = ""
        If zLookupINIText <> "" Then
            ' With an empty default and trimming, absent, blank and whitespace-only keys all
            ' return "". The 573 comparison only suppresses logging.
            jnINICheckForPDFFormFieldsScriptFileName = Trim(jnIniGetValue(zLookupINIText, StringResources.GetString(214276), StringResources.GetString(397480), ""))
            If jnINICheckForPDFFormFieldsScriptFileName <> "" And jnINICheckForPDFFormFieldsScriptFileName <> StringResources.GetString(573) Then
                Dim zUseless = jnLogfileAdd(StringResources.GetString(613611) & jnINICheckForPDFFormFieldsScriptFileName)
            End If
        Else
            jnINICheckForPDFFormFieldsScriptFileName = ""
        End If
        Return jnINICheckForPDFFormFieldsScriptFileName
    End Function

    Public Function jnINICheckForPDFMerge() As String
        Dim zLookupINIText As String = jnINIFindSectionStartLine("")
        ' The result starts as resource string 205504, so a missing section returns that default
        ' unchanged, while a found section returns the lowercased, trimmed value.
        jnINICheckForPDFMerge = StringResources.GetString(205504)
        If zLookupINIText <> "" Then
            jnINICheckForPDFMerge = LCase(Trim(jnIniGetValue(zLookupINIText, StringResources.GetString(214276), StringResources.GetString(613718), StringResources.GetString(205504))))
            ' The value is already lowercased, so this test can only match if resource 40149 is
            ' itself lowercase. Other values are returned without a log line.
            If jnINICheckForPDFMerge = StringResources.GetString(40149) Then
                Dim zUseless = jnLogfileAdd(StringResources.GetString(613735) & jnINICheckForPDFMerge)
            End If
        End If
        Return jnINICheckForPDFMerge
    End Function

    Public Function jnINICheckForPDFHeaderFileName() As String
        Dim zLookupINIText As String = jnINIFindSectionStartLine("")
        jnINICheckForPDFHeaderFileName = ""
        If zLookupINIText <> "" Then
            ' Trimmed with an empty default, so a blank key and a missing section both return ""
            ' and log nothing.
            jnINICheckForPDFHeaderFileName = Trim(jnIniGetValue(zLookupINIText, StringResources.GetString(214276), StringResources.GetString(613804), ""))
            If jnINICheckForPDFHeaderFileName <> "" Then
                Dim zUseless = jnLogfileAdd(StringResources.GetString(613839) & jnINICheckForPDFHeaderFileName)
            End If
        End If
        Return jnINICheckForPDFHeaderFileName
    End Function

#End Region

End Module
