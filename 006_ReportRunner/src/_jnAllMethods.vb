' Reads report-runner options from a per-batch INI file, or from the general settings through
' ReportRunner.jnGetJNRRSetting, and turns them into booleans, an integer or strings for the rest
' of the batch run. Every batch-file reader first asks jnINIBatch.jnINICheckForBatchINIFile("")
' for a path, and an empty path means no batch file, so the function's preset default is returned.
' When a setting takes effect, the value is written to the run log through
' ReportRunner.jnJNRRLogFileUpdate. The four mail-override readers also depend on the shared
' ReportRunner flags bIsANotificationReport and bUseBatchSpecificINISettingsOnNotificationReports,
' which can make them ignore the batch file.
Imports Singletons

Partial Module jnINIBatch

#Region "jnINI... Functions"

    ''' <summary>
    ''' Unlike the batch-file readers below, the first three functions read the general settings
    ''' through ReportRunner.jnGetJNRRSetting under section resource 6725. Both branches reassign
    ''' the result, so the value set on the first line is always replaced once the comparison runs.
    ''' </summary>
    Friend Function jnINI_DisableIDAndPasswordsForXBaseConnections() As Boolean
        jnINI_DisableIDAndPasswordsForXBaseConnections = IntConstants.GetFlag(147700) <> 0
        ' CompareString returns 0 on equality, and a True third argument makes it a text
        ' comparison that ignores letter case. Trim removes surrounding spaces before the match
        ' against resource 4016, and only a match is logged.
        If CompilerServices.Operators.CompareString(Trim(ReportRunner.jnGetJNRRSetting(StringResources.GetString(6725), StringResources.GetString(627519))), StringResources.GetString(4016), IntConstants.GetFlag(147704) <> 0) = 0 Then
            jnINI_DisableIDAndPasswordsForXBaseConnections = IntConstants.GetFlag(147708) <> 0
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(627600))
        Else
            jnINI_DisableIDAndPasswordsForXBaseConnections = IntConstants.GetFlag(147712) <> 0
        End If
    End Function
    ''' <summary>
    ''' Same pattern as the function above, but reading key resource 627711 and logging resource
    ''' 627788 on a match.
    ''' </summary>
    Friend Function jnINI_DisableIDAndPasswordsForXMLConnections() As Boolean
        jnINI_DisableIDAndPasswordsForXMLConnections = IntConstants.GetFlag(147716) <> 0
        If CompilerServices.Operators.CompareString(Trim(ReportRunner.jnGetJNRRSetting(StringResources.GetString(6725), StringResources.GetString(627711))), StringResources.GetString(4016), IntConstants.GetFlag(147720) <> 0) = 0 Then
            jnINI_DisableIDAndPasswordsForXMLConnections = IntConstants.GetFlag(147724) <> 0
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(627788))
        Else
            jnINI_DisableIDAndPasswordsForXMLConnections = IntConstants.GetFlag(147728) <> 0
        End If
    End Function
    ''' <summary>
    ''' Same pattern again, with key resource 627895 and log resource 627988.
    ''' </summary>
    Friend Function jnINI_DisableIDAndPasswordsForAccessExcelConnections() As Boolean
        jnINI_DisableIDAndPasswordsForAccessExcelConnections = IntConstants.GetFlag(147732) <> 0
        If CompilerServices.Operators.CompareString(Trim(ReportRunner.jnGetJNRRSetting(StringResources.GetString(6725), StringResources.GetString(627895))), StringResources.GetString(4016), IntConstants.GetFlag(147736) <> 0) = 0 Then
            jnINI_DisableIDAndPasswordsForAccessExcelConnections = IntConstants.GetFlag(147740) <> 0
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(627988))
        Else
            jnINI_DisableIDAndPasswordsForAccessExcelConnections = IntConstants.GetFlag(147744) <> 0
        End If
    End Function
    ''' <summary>
    ''' Batch-file boolean reader. With no batch file the result comes from flag 147768. Otherwise
    ''' the entry is read, trimmed and lowercased, and only a match with resource 40149 yields flag
    ''' 147760 and a log line.
    ''' </summary>
    Friend Function jnINI_ReadLastRecordForVariables() As Boolean
        Dim sCheck As String = jnINIBatch.jnINICheckForBatchINIFile("")
        jnINI_ReadLastRecordForVariables = IntConstants.GetFlag(147748) <> 0
        Dim sData As String = ""
        If CompilerServices.Operators.CompareString(sCheck, "", IntConstants.GetFlag(147752) <> 0) <> 0 Then
            ' A missing key reads as the empty default "". Lowercasing and trimming mean case and
            ' padding in the file do not change the match.
            sData = LCase(Trim(IniFileAccess.ReadValue(sCheck, StringResources.GetString(6725), StringResources.GetString(628111), "")))
            If CompilerServices.Operators.CompareString(sData, StringResources.GetString(40149), IntConstants.GetFlag(147756) <> 0) = 0 Then
                ' The logged text includes the normalised value that was read, not the raw file
                ' text.
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(628164) & sData)
                jnINI_ReadLastRecordForVariables = IntConstants.GetFlag(147760) <> 0
            Else
                jnINI_ReadLastRecordForVariables = IntConstants.GetFlag(147764) <> 0
            End If
        Else
            jnINI_ReadLastRecordForVariables = IntConstants.GetFlag(147768) <> 0
        End If
    End Function
    ''' <summary>
    ''' Same batch-file pattern as jnINI_ReadLastRecordForVariables, using key resource 628219 in
    ''' section 6725.
    ''' </summary>
    Friend Function jnINI_ForceTextEncodingToUTF8() As Boolean
        Dim sCheck As String = jnINIBatch.jnINICheckForBatchINIFile("")
        jnINI_ForceTextEncodingToUTF8 = IntConstants.GetFlag(147772) <> 0
        Dim sData As String = ""
        If CompilerServices.Operators.CompareString(sCheck, "", IntConstants.GetFlag(147776) <> 0) <> 0 Then
            sData = LCase(Trim(IniFileAccess.ReadValue(sCheck, StringResources.GetString(6725), StringResources.GetString(628219), "")))
            If CompilerServices.Operators.CompareString(sData, StringResources.GetString(40149), IntConstants.GetFlag(147780) <> 0) = 0 Then
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(628266) & sData)
                jnINI_ForceTextEncodingToUTF8 = IntConstants.GetFlag(147784) <> 0
            Else
                jnINI_ForceTextEncodingToUTF8 = IntConstants.GetFlag(147788) <> 0
            End If
        Else
            jnINI_ForceTextEncodingToUTF8 = IntConstants.GetFlag(147792) <> 0
        End If
    End Function
    ''' <summary>
    ''' Same pattern, but this entry sits in section resource 628315 rather than 6725, with key
    ''' 628326.
    ''' </summary>
    Friend Function jnINI_NoFailOnMissingFileAttachments() As Boolean
        Dim sCheck As String = jnINIBatch.jnINICheckForBatchINIFile("")
        jnINI_NoFailOnMissingFileAttachments = IntConstants.GetFlag(147796) <> 0
        Dim sData As String = ""
        If CompilerServices.Operators.CompareString(sCheck, "", IntConstants.GetFlag(147800) <> 0) <> 0 Then
            sData = LCase(Trim(IniFileAccess.ReadValue(sCheck, StringResources.GetString(628315), StringResources.GetString(628326), "")))
            If CompilerServices.Operators.CompareString(sData, StringResources.GetString(40149), IntConstants.GetFlag(147804) <> 0) = 0 Then
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(628387) & sData)
                jnINI_NoFailOnMissingFileAttachments = IntConstants.GetFlag(147808) <> 0
            Else
                jnINI_NoFailOnMissingFileAttachments = IntConstants.GetFlag(147812) <> 0
            End If
        Else
            jnINI_NoFailOnMissingFileAttachments = IntConstants.GetFlag(147816) <> 0
        End If
    End Function
    ''' <summary>
    ''' Same pattern in section 6725, with key resource 628450.
    ''' </summary>
    Friend Function jnINI_MakeJNUserXVarsGlobalInThisBatch() As Boolean
        Dim sCheck As String = jnINIBatch.jnINICheckForBatchINIFile("")
        jnINI_MakeJNUserXVarsGlobalInThisBatch = IntConstants.GetFlag(147820) <> 0
        Dim sData As String = ""
        If CompilerServices.Operators.CompareString(sCheck, "", IntConstants.GetFlag(147824) <> 0) <> 0 Then
            sData = LCase(Trim(IniFileAccess.ReadValue(sCheck, StringResources.GetString(6725), StringResources.GetString(628450), "")))
            If CompilerServices.Operators.CompareString(sData, StringResources.GetString(40149), IntConstants.GetFlag(147828) <> 0) = 0 Then
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(628515) & sData)
                jnINI_MakeJNUserXVarsGlobalInThisBatch = IntConstants.GetFlag(147832) <> 0
            Else
                jnINI_MakeJNUserXVarsGlobalInThisBatch = IntConstants.GetFlag(147836) <> 0
            End If
        Else
            jnINI_MakeJNUserXVarsGlobalInThisBatch = IntConstants.GetFlag(147840) <> 0
        End If
    End Function
    ''' <summary>
    ''' Returns a whole number of seconds. The result stays at flag 147844 when there is no batch
    ''' file.
    ''' </summary>
    Public Function jnINICheckForThrottleBatchJobsSeconds() As Integer
        Dim sCheck As String = jnINIBatch.jnINICheckForBatchINIFile("")
        jnINICheckForThrottleBatchJobsSeconds = IntConstants.GetFlag(147844)
        If CompilerServices.Operators.CompareString(sCheck, "", IntConstants.GetFlag(147848) <> 0) <> 0 Then
            Try
                ' A missing key yields resource 5832 as the text to convert. CInt rounds decimal
                ' text to even, so "30" gives 30 and "2.5" gives 2. Non-numeric text throws, which
                ' the Catch handles.
                jnINICheckForThrottleBatchJobsSeconds = CInt(IniFileAccess.ReadValue(sCheck, StringResources.GetString(6725), StringResources.GetString(628582), StringResources.GetString(5832)))
            Catch ex As Exception
                ' On a failed conversion, the exception message is logged and the result falls
                ' back to flag 147852, so the caller still gets an integer.
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(628631) & ex.Message)
                jnINICheckForThrottleBatchJobsSeconds = IntConstants.GetFlag(147852)
            End Try
            ' Only a non-zero result is logged, so a zero value leaves no trace in the log.
            If jnINICheckForThrottleBatchJobsSeconds <> 0 Then
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(628758) & CStr(jnINICheckForThrottleBatchJobsSeconds))
            End If
        End If
        Return jnINICheckForThrottleBatchJobsSeconds
    End Function
    ''' <summary>
    ''' Reads from section resource 214276. Resource 205504 is both the default for a missing key
    ''' and a sentinel: a value equal to it, compared under flag 147860, becomes "", so callers only
    ''' need to test for empty.
    ''' </summary>
    Friend Function jnINICheckForPDFCallExternalProcess() As String
        Dim sCheck As String = jnINIBatch.jnINICheckForBatchINIFile("")
        jnINICheckForPDFCallExternalProcess = ""
        If CompilerServices.Operators.CompareString(sCheck, "", IntConstants.GetFlag(147856) <> 0) <> 0 Then
            ' The value is trimmed and lowercased, so the returned text is all lower case
            ' regardless of how it is written in the file.
            jnINICheckForPDFCallExternalProcess = LCase(Trim(IniFileAccess.ReadValue(sCheck, StringResources.GetString(214276), StringResources.GetString(628859), StringResources.GetString(205504))))
            If CompilerServices.Operators.CompareString(jnINICheckForPDFCallExternalProcess, StringResources.GetString(205504), IntConstants.GetFlag(147860) <> 0) <> 0 Then
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(628904) & jnINICheckForPDFCallExternalProcess)
            Else
                jnINICheckForPDFCallExternalProcess = ""
            End If
        End If
        Return jnINICheckForPDFCallExternalProcess
    End Function
    ''' <summary>
    ''' Mirrors jnINICheckForPDFCallExternalProcess for key resource 629001. The same lowercasing
    ''' applies to the whole parameter text, and the sentinel value again becomes "".
    ''' </summary>
    Friend Function jnINICheckForPDFCallExternalProcessParameters() As String
        Dim sCheck As String = jnINIBatch.jnINICheckForBatchINIFile("")
        jnINICheckForPDFCallExternalProcessParameters = ""
        If CompilerServices.Operators.CompareString(sCheck, "", IntConstants.GetFlag(147864) <> 0) <> 0 Then
            jnINICheckForPDFCallExternalProcessParameters = LCase(Trim(IniFileAccess.ReadValue(sCheck, StringResources.GetString(214276), StringResources.GetString(629001), StringResources.GetString(205504))))
            If CompilerServices.Operators.CompareString(jnINICheckForPDFCallExternalProcessParameters, StringResources.GetString(205504), IntConstants.GetFlag(147868) <> 0) <> 0 Then
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(629066) & jnINICheckForPDFCallExternalProcessParameters)
            Else
                jnINICheckForPDFCallExternalProcessParameters = ""
            End If
        End If
        Return jnINICheckForPDFCallExternalProcessParameters
    End Function
    ''' <summary>
    ''' Returns the raw entry, with no trimming or lowercasing, or "" when it is absent or
    ''' suppressed.
    ''' </summary>
    Public Function jnINICheckForOverrideMailID() As String
        Dim sCheck As String = jnINIBatch.jnINICheckForBatchINIFile("")
        ' For a notification report, the batch file is ignored when the 0/1 form of
        ' bUseBatchSpecificINISettingsOnNotificationReports equals flag 147872. Clearing sCheck
        ' sends the code down the no-file branch. And evaluates both operands, and both are plain
        ' reads.
        If ReportRunner.bIsANotificationReport And (If(ReportRunner.bUseBatchSpecificINISettingsOnNotificationReports, 1, 0) = IntConstants.GetFlag(147872)) Then
            sCheck = ""
        End If
        jnINICheckForOverrideMailID = ""
        If CompilerServices.Operators.CompareString(sCheck, "", IntConstants.GetFlag(147876) <> 0) <> 0 Then
            jnINICheckForOverrideMailID = IniFileAccess.ReadValue(sCheck, StringResources.GetString(6725), StringResources.GetString(629183), "")
            ' Only a non-empty override is logged. An empty entry returns "" silently.
            If CompilerServices.Operators.CompareString(jnINICheckForOverrideMailID, "", IntConstants.GetFlag(147880) <> 0) <> 0 Then
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(629212) & jnINICheckForOverrideMailID)
            End If
        Else
            jnINICheckForOverrideMailID = ""
        End If
        Return jnINICheckForOverrideMailID
    End Function
    ''' <summary>
    ''' Same notification gating and read as jnINICheckForOverrideMailID, but the stored text is
    ''' passed through EncryptedSettingDecoder.Decode before being returned.
    ''' </summary>
    Public Function jnINICheckForOverrideMailPassword() As String
        Dim sCheck As String = jnINIBatch.jnINICheckForBatchINIFile("")
        If ReportRunner.bIsANotificationReport And (If(ReportRunner.bUseBatchSpecificINISettingsOnNotificationReports, 1, 0) = IntConstants.GetFlag(147884)) Then
            sCheck = ""
        End If
        jnINICheckForOverrideMailPassword = ""
        If CompilerServices.Operators.CompareString(sCheck, "", IntConstants.GetFlag(147888) <> 0) <> 0 Then
            ' Decoding happens only for a non-empty entry, so an absent key returns "" without
            ' calling the decoder.
            jnINICheckForOverrideMailPassword = IniFileAccess.ReadValue(sCheck, StringResources.GetString(6725), StringResources.GetString(392589), "")
            If CompilerServices.Operators.CompareString(jnINICheckForOverrideMailPassword, "", IntConstants.GetFlag(147892) <> 0) <> 0 Then
                jnINICheckForOverrideMailPassword = EncryptedSettingDecoder.Decode(jnINICheckForOverrideMailPassword)
                ' The choice of log message depends on general setting key 38571 matching resource
                ' 38604, compared with both sides lowercased. Neither branch writes the decoded
                ' value: one appends eight asterisks and the other logs a fixed resource text.
                If CompilerServices.Operators.CompareString(LCase(ReportRunner.jnGetJNRRSetting(StringResources.GetString(6725), StringResources.GetString(38571))), LCase(StringResources.GetString(38604)), IntConstants.GetFlag(147896) <> 0) = 0 Then
                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(629293) & "********")
                Else
                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(629386))
                End If
            End If
        Else
            jnINICheckForOverrideMailPassword = ""
        End If
        Return jnINICheckForOverrideMailPassword
    End Function
    ''' <summary>
    ''' Same gating, read and logging pattern as jnINICheckForOverrideMailID, for key resource
    ''' 629495.
    ''' </summary>
    Public Function jnINICheckForOverrideMailServer() As String
        Dim sCheck As String = jnINIBatch.jnINICheckForBatchINIFile("")
        If ReportRunner.bIsANotificationReport And (If(ReportRunner.bUseBatchSpecificINISettingsOnNotificationReports, 1, 0) = IntConstants.GetFlag(147900)) Then
            sCheck = ""
        End If
        jnINICheckForOverrideMailServer = ""
        If CompilerServices.Operators.CompareString(sCheck, "", IntConstants.GetFlag(147904) <> 0) <> 0 Then
            jnINICheckForOverrideMailServer = IniFileAccess.ReadValue(sCheck, StringResources.GetString(6725), StringResources.GetString(629495), "")
            If CompilerServices.Operators.CompareString(jnINICheckForOverrideMailServer, "", IntConstants.GetFlag(147908) <> 0) <> 0 Then
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(629532) & jnINICheckForOverrideMailServer)
            End If
        Else
            jnINICheckForOverrideMailServer = ""
        End If
        Return jnINICheckForOverrideMailServer
    End Function
    ''' <summary>
    ''' Same pattern for key resource 629621. The port is returned as untrimmed text with no numeric
    ''' check, so any conversion falls to the caller.
    ''' </summary>
    Public Function jnINICheckForOverrideMailPort() As String
        Dim sCheck As String = jnINIBatch.jnINICheckForBatchINIFile("")
        If ReportRunner.bIsANotificationReport And (If(ReportRunner.bUseBatchSpecificINISettingsOnNotificationReports, 1, 0) = IntConstants.GetFlag(147912)) Then
            sCheck = ""
        End If
        jnINICheckForOverrideMailPort = ""
        If CompilerServices.Operators.CompareString(sCheck, "", IntConstants.GetFlag(147916) <> 0) <> 0 Then
            jnINICheckForOverrideMailPort = IniFileAccess.ReadValue(sCheck, StringResources.GetString(6725), StringResources.GetString(629621), "")
            If CompilerServices.Operators.CompareString(jnINICheckForOverrideMailPort, "", IntConstants.GetFlag(147920) <> 0) <> 0 Then
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(629654) & jnINICheckForOverrideMailPort)
            End If
        Else
            jnINICheckForOverrideMailPort = ""
        End If
        Return jnINICheckForOverrideMailPort
    End Function

#End Region

End Module
