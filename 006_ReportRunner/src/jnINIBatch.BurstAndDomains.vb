' Option Compare Text makes every =, <> and Select Case string test in this file ignore case, on
' top of the explicit UCase calls. These functions read report runner settings: PDF burst/merge
' options, the mail format, authorized SMTP domains, the SMTP retry delay and the task scheduler
' privilege flag. Each getter makes its own read and holds no state between calls. It either
' unpacks a key from the text returned by jnReportRunnerINIFIleRead("") or reads one key through
' the two-argument overload. It then substitutes a default and logs what was assigned. Several
' getters also write a replacement back through jnSystemValuesSet when the stored value equals
' CNST_NOTE_WORK.
Option Compare Text

Partial Module jnINIBatch

    ''' <summary>
    ''' Returns FIELD_NO when the read yields nothing. Otherwise it returns the unpacked
    ''' BurstMerge.PDF value, passed through jnStringWork and upper-cased, with FIELD_NO as the
    ''' unpack default for a missing key.
    ''' </summary>
    Friend Function jnINICheckForPDFBurstMerge() As String

        Dim strWork As String
        Dim strResult As String

        strWork = jnGENERIC.jnReportRunnerINIFIleRead("")

        ' Set before the test so an empty read still returns FIELD_NO rather than an empty string.
        strResult = FIELD_NO
        If strWork <> "" Then

            strResult = UCase(jnGENERIC.jnStringWork(jnGENERIC.jnINILineUnpack(strWork, SYSTEM_INI, "BurstMerge.PDF", FIELD_NO)))

            If strResult = YES_ANSWER_DEFAULT Then
                jnGENERIC.jnApplicationLogWrite("[BurstMerge.PDF] in [SYSTEM.INI] does not begin with " & strResult)
            End If

        End If

        jnINICheckForPDFBurstMerge = strResult

    End Function

    ''' <summary>
    ''' Never returns an empty string. The token "[BURSTPDF NAME&amp;DATE&amp;TIME]" is used both
    ''' when the read returns nothing and when the key is empty.
    ''' </summary>
    Friend Function jnINICheckForPDFBurstMergeFileNamePrefix() As String

        Dim strWork As String
        Dim strResult As String

        strWork = jnGENERIC.jnReportRunnerINIFIleRead("")

        strResult = ""
        If strWork <> "" Then

            strResult = jnGENERIC.jnINILineUnpack(strWork, SYSTEM_INI, "BurstMerge.PDF.FileNamePrefix", "")

            If strResult <> "" Then

                jnGENERIC.jnApplicationLogWrite("[BurstMerge.PDF.FileNamePrefix] is assigned the value of " & strResult)

            Else

                strResult = "[BURSTPDF NAME&DATE&TIME]"
                jnGENERIC.jnApplicationLogWrite("[BurstMerge.PDF.FileNamePrefix] is not assigned, the default prefix is used")

            End If

        Else

            strResult = "[BURSTPDF NAME&DATE&TIME]"
            jnGENERIC.jnApplicationLogWrite("[BurstMerge.PDF.FileNamePrefix] is not assigned, the default prefix is used")

        End If

        jnINICheckForPDFBurstMergeFileNamePrefix = strResult

    End Function

    ''' <summary>
    ''' When the key is missing or the read is empty, an empty string still goes through
    ''' jnDirectoryNameWork. The caller always gets that function's result, never the raw setting.
    ''' </summary>
    Friend Function jnINICheckForPDFBurstMergeDirectory() As String

        Dim strWork As String
        Dim strResult As String

        strWork = jnGENERIC.jnReportRunnerINIFIleRead("")

        strResult = ""
        If strWork <> "" Then

            strResult = jnGENERIC.jnINILineUnpack(strWork, SYSTEM_INI, "BurstMerge.PDF.Directory", "")

            If strResult <> "" Then

                jnGENERIC.jnApplicationLogWrite("[BurstMerge.PDF.Directory] is assigned the value of " & strResult)

            End If

        End If

        ' Runs on every path, so a configured value is also reshaped by jnDirectoryNameWork before
        ' it is returned.
        strResult = jnGENERIC.jnDirectoryNameWork(strResult)

        jnINICheckForPDFBurstMergeDirectory = strResult

    End Function

    ''' <summary>
    ''' The result is upper-cased, so a setting of "before" comes back as "BEFORE" and is logged
    ''' after the BURST_MERGE_PDF_APPEND_CURRENT_VALUE prefix. A missing key, a value equal to AFTER
    ''' or an empty read all return AFTER.
    ''' </summary>
    Friend Function jnINICheckForPDFBurstMergeAppendCurrentReportFirstOrLast() As String

        Dim strWork As String
        Dim strResult As String

        strWork = jnGENERIC.jnReportRunnerINIFIleRead("")

        strResult = ""
        If strWork <> "" Then

            strResult = UCase(jnGENERIC.jnINILineUnpack(strWork, SYSTEM_INI, "BurstMerge.PDF.AppendCurrentReport", AFTER))

            If strResult <> AFTER Then

                jnGENERIC.jnApplicationLogWrite(BURST_MERGE_PDF_APPEND_CURRENT_VALUE & strResult)

            Else

                strResult = AFTER
                jnGENERIC.jnApplicationLogWrite("[BurstMerge.PDF.AppendCurrentReport] is set to the default")

            End If

        Else

            strResult = AFTER
            jnGENERIC.jnApplicationLogWrite("[BurstMerge.PDF.AppendCurrentReport] is set to the default")

        End If

        jnINICheckForPDFBurstMergeAppendCurrentReportFirstOrLast = strResult

    End Function

    ''' <summary>
    ''' Unlike the BurstMerge.PDF flag, the value keeps its original case after jnStringWork. Only
    ''' the comparison is upper-cased. An empty read returns "".
    ''' </summary>
    Public Function jnINICheckForPDFBurstMergeDeleteInputs() As String

        Dim strWork As String
        Dim strResult As String

        strWork = jnGENERIC.jnReportRunnerINIFIleRead("")

        strResult = ""
        If strWork <> "" Then

            strResult = jnGENERIC.jnStringWork(jnGENERIC.jnINILineUnpack(strWork, SYSTEM_INI, "BurstMerge.PDF.DeleteInputs", ""))
            If UCase(strResult) = YES_ANSWER_DEFAULT Then

                jnGENERIC.jnApplicationLogWrite("[SYSTEM.INI] attribute [BurstMerge.PDF.DeleteInputs] can only be set to [" & strResult)

            End If

        End If

        jnINICheckForPDFBurstMergeDeleteInputs = strResult

    End Function

    ''' <summary>
    ''' Only logs BURST_MERGE_PDF_DELETING_INPUTS, and only when the DeleteInputs setting matches
    ''' YES_ANSWER_DEFAULT in any case.
    ''' </summary>
    Friend Sub jnPDFBurstDeleteInputFilesCheck(ByRef strPDFBurstMergeArrayListWork As ArrayList)

        If UCase(jnINICheckForPDFBurstMergeDeleteInputs()) = YES_ANSWER_DEFAULT Then

            jnGENERIC.jnApplicationLogWrite(BURST_MERGE_PDF_DELETING_INPUTS)

        End If

    End Sub

    ''' <summary>
    ''' Makes two attempts: unpacking from the general read, then a direct keyed read if that
    ''' produced nothing. The result is normalized so that only "HTML" survives. For example, "html"
    ''' returns "HTML", "xlsx" returns "", and "pdf" returns "" plus a log entry listing the
    ''' accepted values.
    ''' </summary>
    Public Function jnINICheckForMailFormat() As String

        Dim strWork As String
        Dim strResult As String

        strWork = jnGENERIC.jnReportRunnerINIFIleRead("")

        strResult = ""
        If strWork <> "" Then

            strResult = jnGENERIC.jnINILineUnpack(strWork, SISTEM_INI, "mailer.mapi.format", "")

            If strResult <> "" Then

                jnGENERIC.jnApplicationLogWrite("[mailer.mapi.format] is assigned the value of " & strResult)

            End If

        Else

            strResult = ""

        End If

        ' The fallback read also covers the path where the general read came back empty.
        If strResult = "" Then
            strResult = jnGENERIC.jnReportRunnerINIFIleRead(SISTEM_INI, "mailer.mapi.format")
        End If

        Select Case UCase(strResult)
            ' CNST_NOTE_WORK, an empty value and XLSX are accepted silently but all map to "", the
            ' same result as an invalid value.
            Case UCase(CNST_NOTE_WORK), "", UCase("XLSX")
                strResult = ""
            Case UCase("HTML")
                strResult = "HTML"
            Case Else

                strResult = ""

                jnGENERIC.jnApplicationLogWrite("[mailer.mapi.format] assigned an invalid attribute value.  It should be one of the following:" & vbNewLine & vbNewLine &
                                               L1038_VALUE & vbNewLine &
                                               "XLSX" & vbNewLine &
                                               "PDF" & vbNewLine &
                                               "XLSX")

        End Select

        jnINICheckForMailFormat = strResult

    End Function

    ''' <summary>
    ''' Returns the trimmed batch domain list. If it equals CNST_NOTE_WORK, "" is returned and "" is
    ''' written back under the same key, so later reads see an empty value. Any exception in that
    ''' step also yields "". Logging happens only for a non-empty list.
    ''' </summary>
    Public Function jnGet_BatchEmailAuthorizedDomains() As String

        Dim strResult As String

        strResult = Trim(jnGENERIC.jnReportRunnerINIFIleRead(SISTEM_INI, "SECURITY.BATCH.AUTHORIZED.SMTP.DOMAINS"))

        Try

            If UCase(strResult) = UCase(CNST_NOTE_WORK) Then

                strResult = ""
                jnGENERIC.jnSystemValuesSet(SISTEM_INI, "SECURITY.BATCH.AUTHORIZED.SMTP.DOMAINS", "")

            End If

        Catch excError As Exception
            strResult = ""

        End Try

        If strResult <> "" Then

            jnGENERIC.jnApplicationLogWrite("[SECURITY.BATCH.AUTHORIZED.SMTP.DOMAINS] is assigned the value of " & strResult)

        End If

        Return strResult

    End Function

    ''' <summary>
    ''' Same rules as the batch domain getter, applied to the web portal key.
    ''' </summary>
    Public Function jnGet_WebPortalEmailAuthorizedDomains() As String

        Dim strResult As String

        strResult = Trim(jnGENERIC.jnReportRunnerINIFIleRead(SISTEM_INI, "SECURITY.WEB.PORTAL.AUTHORIZED.SMTP.DOMAINS"))

        Try

            If UCase(strResult) = UCase(CNST_NOTE_WORK) Then

                strResult = ""
                jnGENERIC.jnSystemValuesSet(SISTEM_INI, "SECURITY.WEB.PORTAL.AUTHORIZED.SMTP.DOMAINS", "")

            End If

        Catch excError As Exception
            strResult = ""

        End Try

        If strResult <> "" Then

            jnGENERIC.jnApplicationLogWrite("[SECURITY.WEB.PORTAL.AUTHORIZED.SMTP.DOMAINS] is assigned the value of " & strResult)

        End If

        Return strResult

    End Function

    ''' <summary>
    ''' Returns the retry delay as a string. A CNST_NOTE_WORK value is replaced by L1040_MFGet() and
    ''' that value is stored back. Otherwise the read value is logged first, then checked. For
    ''' example, "" and "abc" fail IsNumeric and get the L1040_MFGet() value, while "30" is returned
    ''' as "30".
    ''' </summary>
    Public Function jnGet_SMTPFailureSecondsUntilRetry() As String

        Dim strResult As String

        strResult = Trim(jnGENERIC.jnReportRunnerINIFIleRead(SISTEM_INI, "SMTP.FAILURE.SECONDS.UNTIL.RETRY"))

        Try

            If UCase(strResult) = UCase(CNST_NOTE_WORK) Then

                strResult = L1040_MFGet()
                jnGENERIC.jnSystemValuesSet(SISTEM_INI, "SMTP.FAILURE.SECONDS.UNTIL.RETRY", L1040_MFGet())

            Else

                jnGENERIC.jnApplicationLogWrite("[SMTP.FAILURE.SECONDS.UNTIL.RETRY] is assigned the value of " & strResult)

                If Not IsNumeric(strResult) Then

                    strResult = L1040_MFGet()
                    jnGENERIC.jnApplicationLogWrite("[SMTP.FAILURE.SECONDS.UNTIL.RETRY] is invalid, the default is used: " & strResult)

                End If

                ' Runs after the numeric check, so a value that passed IsNumeric but equals
                ' NO_ANSWER_DEFAULT is still replaced.
                If strResult = NO_ANSWER_DEFAULT Then

                    strResult = L1040_MFGet()
                    jnGENERIC.jnApplicationLogWrite("[SMTP.FAILURE.SECONDS.UNTIL.RETRY] is invalid, the default is used: " & strResult)

                End If

            End If

        Catch excError As Exception
            ' Any exception during the checks or the write-back falls back to the L1040_MFGet()
            ' value.
            strResult = L1040_MFGet()

        End Try

        Return strResult

    End Function

    ''' <summary>
    ''' Any trimmed value other than CNST_NOTE_WORK is returned unchanged. CNST_NOTE_WORK becomes
    ''' NO_ANSWER_DEFAULT and is stored back, as does any exception in that step.
    ''' </summary>
    Public Function jnGet_RunWithHighestPrivileges() As String

        Dim strResult As String

        strResult = Trim(jnGENERIC.jnReportRunnerINIFIleRead(SYSTEM_INI, "task.scheduler.run.with.highest.privileges"))

        Try

            If UCase(strResult) = UCase(CNST_NOTE_WORK) Then

                strResult = NO_ANSWER_DEFAULT
                jnGENERIC.jnSystemValuesSet(SYSTEM_INI, "task.scheduler.run.with.highest.privileges", NO_ANSWER_DEFAULT)

            End If

        Catch excError As Exception
            strResult = NO_ANSWER_DEFAULT

        End Try

        ' Sits outside the Try, so the final value is logged on every path, including defaults.
        jnGENERIC.jnApplicationLogWrite("[task.scheduler.run.with.highest.privileges] is assigned the value of " & strResult)

        Return strResult

    End Function

End Module
