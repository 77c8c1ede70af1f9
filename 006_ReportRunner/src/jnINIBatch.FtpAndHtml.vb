' Reads per-server FTP connection settings from the configuration file, and where a value is
' missing it writes one back so the key exists on later runs. Each FTP function looks under
' "Software\BelraLor\Remote\FTP\" plus the server name. The port lookup also falls back to a
' shorter "Remote\FTP\" section before settling on 21. A second group reads the "Functions"
' section and, when the first piece it yields is non-empty, records a flag under "Settings"
' through WriteINISettingNoOverwrite. The last function switches on an instances-button flag when
' the completed-folder path contains "INSTANCE".
Partial Module jnINIBatch
#Region "Try Submodules for Re-Try Failures (jn_WPC_INI)"
    ''' <summary>
    ''' Returns the FTP port for strServer, using 21 when the port cannot be found or read. The
    ''' primary section is tried first, then the "Remote\FTP\" section. A non-numeric value such as
    ''' "abc" makes CInt throw, which logs a bad-port error naming the server and returns 21 without
    ''' rewriting the stored value.
    ''' </summary>
    Friend Function jnINICheckForFTPSettingPort(ByVal strServer As String) As Integer
        Dim tmpReturnString As String
        Dim intReturnValue As Integer
        intReturnValue = 21
        tmpReturnString = GetINISetting("Software\BelraLor\Remote\FTP\" & strServer, "Port", "", Gv_Config.IniFile)
        If tmpReturnString = "" Or tmpReturnString = Nothing Then
            tmpReturnString = GetINISetting("Remote\FTP\" & strServer, "Port", "", Gv_Config.IniFile)
            ' The default is written to the primary section, not the fallback section that was
            ' just read, so the next call finds "21" on its first lookup.
            If tmpReturnString = "" Then
                WriteINISetting("Software\BelraLor\Remote\FTP\" & strServer, "Port", "21")
                intReturnValue = 21
            Else
                Try
                    ' CInt rounds rather than rejects fractional text: "21.6" becomes 22 and does
                    ' not reach the error branch.
                    intReturnValue = CInt(tmpReturnString)
                Catch ex As Exception
                    Call WinWriteGeneralSystemError("REMOTE FTP BAD PORT SETTING", strServer)
                    intReturnValue = 21
                End Try
            End If
        Else
            Try
                intReturnValue = CInt(tmpReturnString)
            Catch ex As Exception
                Call WinWriteGeneralSystemError("REMOTE FTP BAD PORT SETTING", strServer)
                intReturnValue = 21
            End Try
        End If
        jnINICheckForFTPSettingPort = intReturnValue
    End Function
    Friend Function jnINICheckForFTPSettingKeyFile(ByVal strServer As String) As String

        ' An empty key file writes an empty "KEYFILE" entry so the key appears in the file, and
        ' the empty string is still returned; there is no default.
        Dim strReturnValue As String = GetINISetting("Software\BelraLor\Remote\FTP\" & strServer, "KeyFile", "", Gv_Config.IniFile)
        If strReturnValue = "" Then
            WriteINISetting("Software\BelraLor\Remote\FTP\" & strServer, "KEYFILE", "")
        End If
        jnINICheckForFTPSettingKeyFile = strReturnValue
    End Function
    Friend Function jnINICheckForFTPSettingDataProtection(ByVal strServer As String) As String

        ' Same pattern as the key file: a missing value is stored empty and returned empty.
        Dim strReturnValue As String = GetINISetting("Software\BelraLor\Remote\FTP\" & strServer, "DataProtection", "", Gv_Config.IniFile)
        If strReturnValue = "" Then
            WriteINISetting("Software\BelraLor\Remote\FTP\" & strServer, "DataProtection", "")
        End If
        jnINICheckForFTPSettingDataProtection = strReturnValue
    End Function
    Friend Function jnINICheckForFTPSettingEncryptionMethod(ByVal strServer As String) As String

        ' A missing encryption method is both stored and returned as the explicit SSL/TLS
        ' constant, so callers get that constant instead of an empty string.
        Dim strReturnValue As String = GetINISetting("Software\BelraLor\Remote\FTP\" & strServer, "EncryptionMethod", "", Gv_Config.IniFile)
        If strReturnValue = "" Then
            WriteINISetting("Software\BelraLor\Remote\FTP\" & strServer, "EncryptionMethod", cgEncryption_Method_Explicit_SSL_TLS)
            strReturnValue = cgEncryption_Method_Explicit_SSL_TLS
        End If
        jnINICheckForFTPSettingEncryptionMethod = strReturnValue
    End Function
    Friend Function jnINICheckForFTPSettingClearControlChannel(ByVal strServer As String) As String
        ' Missing values take the "yes" clear-control-channel constant, written back and returned
        ' together.
        Dim strReturnValue As String = GetINISetting("Software\BelraLor\Remote\FTP\" & strServer, "ClearControlChannel", "", Gv_Config.IniFile)
        If strReturnValue = "" Then
            WriteINISetting("Software\BelraLor\Remote\FTP\" & strServer, "ClearControlChannel", cgSSL_Clear_Control_Channel_Yes_String)
            strReturnValue = cgSSL_Clear_Control_Channel_Yes_String
        End If
        jnINICheckForFTPSettingClearControlChannel = strReturnValue
    End Function

    Friend Function jnINICheckForFTPSettingSSLTLSProtocol(ByVal strServer As String) As String

        Dim strReturnValue As String = GetINISetting("Software\BelraLor\Remote\FTP\" & strServer, "SSL_TLS_Protocol", "", Gv_Config.IniFile)
        If strReturnValue = "" Then
            WriteINISetting("Software\BelraLor\Remote\FTP\" & strServer, "SSL_TLS_Protocol", "")
            strReturnValue = ""
        End If
        ' The per-server value is copied to the global FTP_SSL_TLS_PROTOCOL key before the default
        ' is substituted, so an empty server value is recorded there as empty while the caller
        ' receives cgSSL_Protocol_Default.
        WriteINISettingNoOverwrite("Settings", "FTP_SSL_TLS_PROTOCOL", strReturnValue)
        If strReturnValue = "" Then
            strReturnValue = cgSSL_Protocol_Default
        End If

        jnINICheckForFTPSettingSSLTLSProtocol = strReturnValue
    End Function
    Friend Function jnINICheckForFTPSettingSSLTLSAllowedCiphers(ByVal strServer As String) As String

        ' Allowed ciphers have no default: an empty value is stored and returned empty.
        Dim strReturnValue As String = GetINISetting("Software\BelraLor\Remote\FTP\" & strServer, "SSL_TLS_Allowed_Ciphers", "", Gv_Config.IniFile)
        If strReturnValue = "" Then
            WriteINISetting("Software\BelraLor\Remote\FTP\" & strServer, "SSL_TLS_Allowed_Ciphers", "")
            strReturnValue = ""
        End If
        jnINICheckForFTPSettingSSLTLSAllowedCiphers = strReturnValue
    End Function
    ''' <summary>
    ''' Returns "" in every case; the useful effect is the side effect. When GetIndexData, given
    ''' cgCr and index 0, yields a non-empty piece of the "Functions" value, FN-EXTENSIONS is set to
    ''' "T".
    ''' </summary>
    Public Function jnINICheckForSetFileExtensionsOnOrOff() As String
        Dim strReturnValue As String
        Dim strHoldValue As String = GetINISetting("Functions", "")
        Dim strReturnFakeTrueFalse As String = ""
        strReturnValue = ""
        If strHoldValue <> "" Then
            strReturnFakeTrueFalse = GetIndexData(strHoldValue, cgCr, 0)
            If strReturnFakeTrueFalse <> "" Then
                Call WriteINISettingNoOverwrite("Settings", "FN-EXTENSIONS", "T")
            End If
        End If
        jnINICheckForSetFileExtensionsOnOrOff = strReturnValue
    End Function
    ''' <summary>
    ''' Same pattern as the file-extensions check, setting NO-REPORT-CHECK to "T"; the return value
    ''' is always "".
    ''' </summary>
    Public Function jnINICheckForIgnoreRecordCheckExceptionOnOrOff() As String
        Dim strReturnValue As String
        Dim strHoldValue As String = GetINISetting("Functions", "")
        Dim strReturnFakeTrueFalse As String = ""
        strReturnValue = ""
        If strHoldValue <> "" Then
            strReturnFakeTrueFalse = GetIndexData(strHoldValue, cgCr, 0)
            If strReturnFakeTrueFalse <> "" Then
                Call WriteINISettingNoOverwrite("Settings", "NO-REPORT-CHECK", "T")
            End If
        End If
        jnINICheckForIgnoreRecordCheckExceptionOnOrOff = strReturnValue
    End Function
    ''' <summary>
    ''' Same pattern, setting NO-RUN-CALENDAR to "T"; the return value is always "".
    ''' </summary>
    Public Function jnINICheckForDoNotRunCalendar() As String
        Dim strReturnValue As String
        Dim strHoldValue As String = GetINISetting("Functions", "")
        Dim strReturnFakeTrueFalse As String = ""
        strReturnValue = ""
        If strHoldValue <> "" Then
            strReturnFakeTrueFalse = GetIndexData(strHoldValue, cgCr, 0)
            If strReturnFakeTrueFalse <> "" Then
                Call WriteINISettingNoOverwrite("Settings", "NO-RUN-CALENDAR", "T")
            End If
        End If
        jnINICheckForDoNotRunCalendar = strReturnValue
    End Function
    ''' <summary>
    ''' Same pattern, setting HTML-METAREFRESHTAG to "T"; the return value is always "".
    ''' </summary>
    Public Function jnINICheckForHTMLExportAddMetaRefreshTag() As String
        Dim strReturnValue As String
        Dim strHoldValue As String = GetINISetting("Functions", "")
        Dim strReturnFakeTrueFalse As String = ""
        strReturnValue = ""
        If strHoldValue <> "" Then
            strReturnFakeTrueFalse = GetIndexData(strHoldValue, cgCr, 0)
            If strReturnFakeTrueFalse <> "" Then
                Call WriteINISettingNoOverwrite("Settings", "HTML-METAREFRESHTAG", "T")
            End If
        End If
        jnINICheckForHTMLExportAddMetaRefreshTag = strReturnValue
    End Function
    ''' <summary>
    ''' Unlike its siblings, this function returns "ON" only when the "Functions" read comes back
    ''' empty. When that read is non-empty it returns "" and may set HTML-SETTITLE to "ON".
    ''' </summary>
    Public Function jnINICheckForHTMLExportSetTitle() As String
        Dim strReturnValue As String
        Dim strHoldValue As String = GetINISetting("Functions", "")
        Dim strReturnFakeTrueFalse As String = ""
        strReturnValue = ""
        If strHoldValue <> "" Then
            strReturnFakeTrueFalse = GetIndexData(strHoldValue, cgCr, 0)
            If strReturnFakeTrueFalse <> "" Then
                Call WriteINISettingNoOverwrite("Settings", "HTML-SETTITLE", "ON")
            End If
        Else
            strReturnValue = "ON"
        End If
        jnINICheckForHTMLExportSetTitle = strReturnValue
    End Function
    Friend Function jnINICheckForShowInstanceButton() As Boolean
        Dim tmpReturnValue As Boolean = False
        Dim strFolder As String = GetINISetting("Folders", "Completed")
        ' InStr returns 0 when the text is absent, which converts to False. Any match position of
        ' 1 or more counts as True.
        If InStr(strFolder, "INSTANCE") Then
            tmpReturnValue = True
#Disable Warning BC42016
            ' The flag is written on every matching call. The Else branch never clears it, so a
            ' stored "TRUE" remains after the folder path stops containing "INSTANCE".
            WriteINISetting("Settings", "SHOW-INSTANCES-BUTTON", "TRUE")
#Enable Warning BC42016
        Else
            tmpReturnValue = False
        End If
        jnINICheckForShowInstanceButton = tmpReturnValue
    End Function
#End Region

End Module
