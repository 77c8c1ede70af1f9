' Reads per-run settings from the INI that jnIniChk returns and turns them into string flags for
' mail recipients, ignored database types, zipping per output channel and the zip password. Each
' function asks jnIniChk for the INI first and falls back to an empty or "FALSE" result when that
' comes back empty, logging the settings it acts on through jnWriteToLog. Zip values are
' upper-cased, so true, True and TRUE match alike. The password function matters mainly for
' setting g_strZipPassword.
Imports VB = Microsoft.VisualBasic
Partial Module jnINIBatch
    Public Function jnINICheckForMailCC(strCCNumber As String) As String

        Dim strCCExclude As String = jnIniChk("")
        ' Notification reports ignore the batch INI unless batch-specific settings are switched
        ' on, so the exclude list and allow key are not applied to them.
        If ReportRunner.bIsANotificationReport = True And ReportRunner.bUseBatchSpecificINISettingsOnNotificationReports = False Then
            strCCExclude = "" 'Do not want to exclude general email ID going to the notification report processed recipient
        End If

        jnINICheckForMailCC = ""
        If strCCExclude <> "" Then
            jnINICheckForMailCC = jnGetIniString(strCCExclude, "DefaultFROMInExcludeList", "")
            If jnINICheckForMailCC <> "" Then
                ' The match is a case-insensitive substring test and only adds a log line; the
                ' exclude value is returned whether or not it appears in the address.
                If InStr(UCase(strCCNumber), UCase(jnINICheckForMailCC)) > 0 Then
                    Call jnWriteToLog("Sending To/CC/BCC Address:'" & strCCNumber & "' Found in Exclude List:" & strCCExclude)
                End If
            End If
        Else
            jnINICheckForMailCC = ""
        End If

        ' Only reached when no exclude value was found, and only for strings containing an @.
        If jnINICheckForMailCC = "" And (InStr(UCase(strCCNumber), "@") > 0) Then '14169
            If jnGetIniString(strCCExclude, "AllowCCOnAllNotification", "") = "1" Then
                Call jnWriteToLog("Sending To Address:'" & strCCNumber & "'")
            Else 'Defaults to exclude email
                jnINICheckForMailCC = "@"
            End If
        End If

        jnINICheckForMailCC = jnINICheckForMailCC

    End Function
    ''' <summary>
    ''' Same rules as the CC check, but it reads AllowBCCOnAllNotification instead.
    ''' </summary>
    Public Function jnINICheckForMailBCC(strBCCNumber As String) As String

        Dim strCCExclude As String = jnIniChk("")
        If ReportRunner.bIsANotificationReport = True And ReportRunner.bUseBatchSpecificINISettingsOnNotificationReports = False Then
            strCCExclude = "" 'Do not want to exclude general email ID going to the notification report processed recipient
        End If

        jnINICheckForMailBCC = ""
        If strCCExclude <> "" Then
            jnINICheckForMailBCC = jnGetIniString(strCCExclude, "DefaultFROMInExcludeList", "")
            If jnINICheckForMailBCC <> "" Then
                If InStr(UCase(strBCCNumber), UCase(jnINICheckForMailBCC)) > 0 Then
                    Call jnWriteToLog("Sending BCC Address:'" & strBCCNumber & "' Found in Exclude List:" & strCCExclude)
                End If
            End If
        Else
            jnINICheckForMailBCC = ""
        End If

        If jnINICheckForMailBCC = "" And (InStr(UCase(strBCCNumber), "@") > 0) Then '14169
            If jnGetIniString(strCCExclude, "AllowBCCOnAllNotification", "") = "1" Then
                Call jnWriteToLog("Sending BCC Address:'" & strBCCNumber & "'")
            Else 'Defaults to exclude email
                jnINICheckForMailBCC = "@"
            End If
        End If

        jnINICheckForMailBCC = jnINICheckForMailBCC

    End Function

    ''' <summary>
    ''' Returns IGNOREDBTYPES exactly as written in the INI, with no case change, or "" when there
    ''' is no INI or no key.
    ''' </summary>
    Public Function jnINICheckForIgnoreDBTypes() As String
        Dim strCCExclude As String = jnIniChk("")
        jnINICheckForIgnoreDBTypes = ""

        If strCCExclude <> "" Then
            jnINICheckForIgnoreDBTypes = jnGetIniString(strCCExclude, "IGNOREDBTYPES", "")
            If jnINICheckForIgnoreDBTypes <> "" Then
                Call jnWriteToLog("Ignoring DB Types in INI:'" & jnINICheckForIgnoreDBTypes & "'")
            End If
        Else
            jnINICheckForIgnoreDBTypes = ""
        End If

        jnINICheckForIgnoreDBTypes = jnINICheckForIgnoreDBTypes

    End Function

    ''' <summary>
    ''' Returns "TRUE", "1", "FALSE" or "0" as set, "FALSE" with no INI, and for any other value
    ''' either that value upper-cased (when the GLOBAL ZIPOUTPUT in g_strFullUserINI is FALSE or 0)
    ''' or "TRUE".
    ''' </summary>
    Public Function jnINICheckForZipOnMail() As String
        Dim strCCExclude As String = jnIniChk("")
        jnINICheckForZipOnMail = ""

        If strCCExclude <> "" Then
            jnINICheckForZipOnMail = UCase(jnGetIniString(strCCExclude, "ZipOnMail", "FALSE"))
            If jnINICheckForZipOnMail = "TRUE" Or jnINICheckForZipOnMail = "1" Then
                Call jnWriteToLog("Zipping Mail Output due to INI Setting.")
            ElseIf jnINICheckForZipOnMail = "FALSE" Or jnINICheckForZipOnMail = "0" Then
                Call jnWriteToLog("No Auto Zipping Mail Output due to INI Setting.")
            ElseIf UCase(jnGetIniString(g_strFullUserINI, "GLOBAL", "ZIPOUTPUT")) = "FALSE" Or UCase(jnGetIniString(g_strFullUserINI, "GLOBAL", "ZIPOUTPUT")) = "0" Then 'There is a value other than False or TRUE. Check if there is a value set in the myrr.ini under the global heading
                Call jnWriteToLog("No Zipping Mail Output due to Global INI Setting.")
            Else 'Not set in myrr.ini, default to Auto Zip
                jnINICheckForZipOnMail = "TRUE"
                Call jnWriteToLog("There is a value in the Run INI Setting for ZIPONMAIL that used an unknown setting, or set to AUTO so defaulting to ZIP.")
            End If
        Else
            jnINICheckForZipOnMail = "FALSE"
        End If

        jnINICheckForZipOnMail = jnINICheckForZipOnMail

    End Function
    ''' <summary>
    ''' Any value other than FALSE, such as "0" or "YES", is logged as zipping and returned as it
    ''' stands, upper-cased.
    ''' </summary>
    Public Function jnINICheckForZipOnFILE() As String

        Dim strCCExclude As String = jnIniChk("")
        jnINICheckForZipOnFILE = ""

        If strCCExclude <> "" Then
            jnINICheckForZipOnFILE = UCase(jnGetIniString(strCCExclude, "ZipOnFILE", "FALSE"))
            If jnINICheckForZipOnFILE <> "FALSE" Then
                Call jnWriteToLog("Zipping File Output due to INI Setting.")
            End If
        Else
            jnINICheckForZipOnFILE = "FALSE"
        End If

        jnINICheckForZipOnFILE = jnINICheckForZipOnFILE

    End Function

    ''' <summary>
    ''' Same rule as ZipOnFILE: only the literal FALSE, in any case, counts as off.
    ''' </summary>
    Public Function jnINICheckForZipOnFTP() As String

        Dim strCCExclude As String = jnIniChk("")
        jnINICheckForZipOnFTP = ""

        If strCCExclude <> "" Then
            jnINICheckForZipOnFTP = UCase(jnGetIniString(strCCExclude, "ZipOnFTP", "FALSE"))
            If jnINICheckForZipOnFTP <> "FALSE" Then
                Call jnWriteToLog("Zipping FTP Output due to INI Setting.")
            End If
        Else
            jnINICheckForZipOnFTP = "FALSE"
        End If

        jnINICheckForZipOnFTP = jnINICheckForZipOnFTP

    End Function

    ''' <summary>
    ''' Same rule as ZipOnFILE and ZipOnFTP, read from the ZipOnSharepoint key.
    ''' </summary>
    Public Function jnINICheckForZipOnSharepoint() As String
        Dim strCCExclude As String = jnIniChk("")
        jnINICheckForZipOnSharepoint = ""

        If strCCExclude <> "" Then
            jnINICheckForZipOnSharepoint = UCase(jnGetIniString(strCCExclude, "ZipOnSharepoint", "FALSE"))
            If jnINICheckForZipOnSharepoint <> "FALSE" Then
                Call jnWriteToLog("Zipping Sharepoint Output due to INI Setting.")
            End If
        Else
            jnINICheckForZipOnSharepoint = "FALSE"
        End If

        jnINICheckForZipOnSharepoint = jnINICheckForZipOnSharepoint

    End Function

    ''' <summary>
    ''' Returns the raw INI value, not the deciphered one, and leaves g_strZipPassword unchanged
    ''' when the key is missing or empty.
    ''' </summary>
    Public Function jnINICheckForZipPassword() As String
        ' Just setting the g_strZipPassword right here in this module (only value used) the rest will return "" if INI does not have Password key 
        Dim strCCExclude As String = jnIniChk("")
        jnINICheckForZipPassword = ""

        If strCCExclude <> "" Then
            jnINICheckForZipPassword = jnGetIniString(strCCExclude, "ZipPassword", "")
            If jnINICheckForZipPassword <> "" Then
                ' The INI holds the password in ciphered form, so it passes through
                ' Encrypt.jnDeCipher before being stored in the global.
                g_strZipPassword = Encrypt.jnDeCipher(jnINICheckForZipPassword)
                Call jnWriteToLog("SET Global ZipPassword because it was embeded in the INI")
            End If
        End If

    End Function

End Module
