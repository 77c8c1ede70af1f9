' Reads individual batch, output, PDF and FTP options from the INI settings, normalises each value
' and logs the ones worth noting. Some functions read by section and key through
' jnINIGetStringSetting. Others read from a file path taken from cDBNulltoString through
' jnINIGetFileSetting, and they read nothing when that path is empty. Values are mostly cleaned
' with cui.CleanStringUI, and notes go to cmnddatalogging.jnDataLoggingAdd. Each function stands
' alone and needs no call order, and only the FTP passive check writes a setting back.
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions

Partial Module jnINIBatch
  ''' <summary>
  ''' Defaults to the yes marker, so a missing, blank or unrecognised entry still shows the external
  ''' batch status; only an entry that trims to the no marker turns it off.
  ''' </summary>
  Friend Function jnINICheckForShowExternalBatchStatus() As String
    Dim strResult As String = cJN_YES

    If Trim(jnINIGetStringSetting(cJN_INI_SETTINGS, cJN_SHOW_EXTERNAL_BATCH_STATUS, "")) = cJN_YES Then
      strResult = cJN_YES
    ElseIf Trim(jnINIGetStringSetting(cJN_INI_SETTINGS, cJN_SHOW_EXTERNAL_BATCH_STATUS, "")) = cJN_NO Then
      strResult = cJN_NO
    ElseIf Trim(jnINIGetStringSetting(cJN_INI_SETTINGS, cJN_SHOW_EXTERNAL_BATCH_STATUS)) = cJN_NO Then
      strResult = cJN_NO
    End If

    Return strResult
  End Function

  Public Function jnINICheckForCleanAndFormat() As String
    ' The setting is read only when this path is non-empty; otherwise the function returns its
    ' initial empty result without opening any file.
    Dim strFile As String = cDBNulltoString("")
    Dim strResult As String = cJN_EMPTY_STRING

    If strFile <> cJN_EMPTY_STRING Then
      ' A missing key reads as the no marker, which is also the value left out of the log, so only
      ' an explicit change from the default is logged.
      strResult = cui.CleanStringUI(jnINIGetFileSetting(strFile, cJN_INI_SETTINGS, cJN_CLEAN_AND_FORMAT, cJN_NO))
      If strResult <> cJN_NO Then
        Call cmnddatalogging.jnDataLoggingAdd("INI: CleanAndFormat = " & strResult)
      End If
    End If

    Return strResult
  End Function

  Public Function jnINI_CheckForOverrideDatabaseScheme() As String
    Dim strFile As String = cDBNulltoString("")
    Dim strResult As String = cJN_EMPTY_STRING

    If strFile <> cJN_EMPTY_STRING Then
      strResult = cui.CleanStringUI(jnINIGetFileSetting(strFile, cJN_INI_SETTINGS, cJN_OVERRIDE_SCHEMA_NAME, ""))
      If strResult <> cJN_EMPTY_STRING Then
        Call cmnddatalogging.jnDataLoggingAdd("INI: OverrideDatabaseSchema = " & strResult)
      End If
    End If

    Return strResult
  End Function

  Public Function jnINICheckForNoFailOnBurst() As String
    Dim strFile As String = cDBNulltoString("")
    Dim strResult As String = cJN_EMPTY_STRING

    If strFile <> cJN_EMPTY_STRING Then
      strResult = cui.CleanStringUI(jnINIGetFileSetting(strFile, cJN_INI_SETTINGS, cJN_NO_FAIL_ON_BURST, ""))
      ' The cleaned value is returned whatever it is, but only the yes marker is written to the
      ' log.
      If strResult = cJN_YES Then
        Call cmnddatalogging.jnDataLoggingAdd("INI: NoFailOnBurst = " & strResult)
      End If
    End If

    Return strResult
  End Function

  Public Function jnINICheckForRemoveBlankLinesFromOutputFiles() As String
    Dim strFile As String = cDBNulltoString("")
    Dim strResult As String = cJN_EMPTY_STRING

    If strFile <> cJN_EMPTY_STRING Then
      strResult = cui.CleanStringUI(Trim(jnINIGetFileSetting(strFile, cJN_INI_SETTINGS, "RemoveBlankLinesFromOutputFiles", "")))
      ' Yes and numeric entries are kept and logged, with the yes marker rewritten as the zero
      ' marker, while anything else becomes empty; for example, yes returns the zero marker, 3
      ' returns 3 and abc returns empty.
      If strResult = cJN_YES Or IsNumeric(strResult) Then
        Call cmnddatalogging.jnDataLoggingAdd("INI: RemoveBlankLinesFromOutputFiles = " & strResult)
        strResult = Replace(strResult, cJN_YES, cJN_STRING_ZERO)
      Else
        strResult = cJN_EMPTY_STRING
      End If
    End If

    Return strResult
  End Function
  Public Function jnINICheckForFileAttachmentListOnOrOff() As String
    Dim strFile As String = cDBNulltoString("")
    Dim strResult As String = cJN_EMPTY_STRING

    If strFile <> cJN_EMPTY_STRING Then
      strResult = cui.CleanStringUI(Trim(jnINIGetFileSetting(strFile, cJN_INI_SETTINGS, cJN_DISPLAY_ALERT_ATTACHMENT_FILES, "")))
      ' The cleaned value is returned whatever it is, but only the not-selected marker is logged.
      If strResult = cJN_NOT_SELECTED Then
        Call cmnddatalogging.jnDataLoggingAdd("INI: FileAttachmentList = " & strResult)
      End If
    End If

    Return strResult
  End Function

  Public Function jnINICheckForNeeviaPDFCompress() As String
    Dim strFile As String = cDBNulltoString("")
    Dim strResult As String = cJN_EMPTY_STRING

    If strFile <> cJN_EMPTY_STRING Then
      ' Read from the Neevia section rather than the general settings section, and any non-empty
      ' value is logged and returned unchanged.
      strResult = cui.CleanStringUI(Trim(jnINIGetFileSetting(strFile, cJN_NEEVIA_SETTINGS, cJN_NEEVIA_PDF_COMPRESS, "")))
      If strResult <> cJN_EMPTY_STRING Then
        Call cmnddatalogging.jnDataLoggingAdd("INI: NeeviaPDFCompress = " & strResult)
      End If
    End If

    Return strResult
  End Function

  Public Function jnINICheckForNeeviaPDFCompressOptions() As String
    Dim strFile As String = cDBNulltoString("")
    Dim strResult As String = cJN_EMPTY_STRING

    If strFile <> cJN_EMPTY_STRING Then
      strResult = cui.CleanStringUI(Trim(jnINIGetFileSetting(strFile, cJN_NEEVIA_SETTINGS, cJN_NEEVIA_PDF_COMPRESS_OPTIONS, "")))
      If strResult <> cJN_EMPTY_STRING Then
        Call cmnddatalogging.jnDataLoggingAdd("INI: NeeviaPDFCompressOptions = " & strResult)
      End If
    End If

    Return strResult
  End Function

  Public Function jnINICheckForDTStampSubtractXDays() As Integer
    Dim strFile As String = cDBNulltoString("")
    Dim nbrResult As Integer = cJN_FALSE

    If strFile <> cJN_EMPTY_STRING Then
      ' A missing key falls back to cJN_DEFAULT_DAYS_BACK; text that CInt cannot convert throws,
      ' is logged as an error and leaves the result at cJN_FALSE.
      Try
        nbrResult = CInt(jnINIGetFileSetting(strFile, cJN_INI_SETTINGS, cJN_RUN_REPORTS_NEWER_THAN_SET_DAYS_BACK, cJN_DEFAULT_DAYS_BACK))
      Catch ex As Exception
        cmnddatalogging.jnDataLoggingAdd("Error: jnINICheckForDTStampSubtractXDays")
        nbrResult = cJN_FALSE
      End Try

      ' Only a non-zero day count is logged, so a result of zero is returned silently.
      If nbrResult <> 0 Then Call cmnddatalogging.jnDataLoggingAdd("INI: DTStampSubtractXDays = " & CStr(nbrResult))
    End If

    Return nbrResult
  End Function

  Friend Function jnINICheckForDefaultBatchSortOrder() As String
    Dim nbrResult As String = cui.CleanStringUI(jnINIGetStringSetting(cJN_INI_SETTINGS, cJN_DEFAULT_BATCH_SORT_ORDER))
    ' Sort order 5 is mapped to 0, and every other cleaned value passes through unchanged.
    If nbrResult = "5" Then nbrResult = "0"
    Return nbrResult
  End Function

  Friend Function jnINI_CheckForDisableNewsAndUpdatesCheck() As Boolean
    Dim blnResult As Boolean = cJN_TRUE
    ' Returns True for every value except the zero marker, which alone gives False.
    If cui.CleanStringUI(jnINIGetStringSetting(cJN_INI_SETTINGS, cJN_DISABLE_NEWS_AND_UPDATES_CHECK)) <> cJN_STRING_ZERO Then
      blnResult = cJN_TRUE
    Else
      blnResult = CBool(cJN_FALSE)
    End If
    Return blnResult
  End Function

  Friend Function jnINICheckForEnableReportTestConfirmation() As Boolean
    Dim blnResult As Boolean = cJN_TRUE
    ' Reads the disable setting, so the result is inverted: any value other than the zero marker
    ' turns confirmation off and returns False, and only the zero marker returns True.
    If cui.CleanStringUI(jnINIGetStringSetting(cJN_INI_SETTINGS, cJN_DISABLE_TEST_BUTTON_CONFIRMATION)) <> cJN_STRING_ZERO Then
      blnResult = CBool(cJN_FALSE)
    Else
      blnResult = cJN_TRUE
    End If
    Return blnResult
  End Function

  ''' <summary>
  ''' Passive mode is stored per server under the server name joined with cJN_PASSIVE, and the entry
  ''' is read again for each comparison.
  ''' </summary>
  Friend Function jnINICheckForFTPSettingPassive(ByVal strServer As String) As Boolean
    Dim blnResult As Boolean = cJN_TRUE
    ' Any value other than the true or default marker is written back to the settings as the
    ' true marker and treated as enabled, so an unrecognised entry is repaired on first read.
    If Trim(cui.CleanStringUI(jnINIGetStringSetting(cJN_FTP_SETTINGS, strServer & cJN_PASSIVE))) <> cJN_PASSIVE_TRUE And Trim(cui.CleanStringUI(jnINIGetStringSetting(cJN_FTP_SETTINGS, strServer & cJN_PASSIVE))) <> cJN_PASSIVE_DEFAULT Then
      Call jnINIUpdateSetting(cJN_FTP_SETTINGS, strServer & cJN_PASSIVE, cJN_PASSIVE_TRUE)
      blnResult = cJN_TRUE
      Call cmnddatalogging.jnDataLoggingAdd("INI: Passive Enabled")
    ElseIf Trim(cui.CleanStringUI(jnINIGetStringSetting(cJN_FTP_SETTINGS, strServer & cJN_PASSIVE))) = cJN_PASSIVE_TRUE Then
      blnResult = cJN_TRUE
      Call cmnddatalogging.jnDataLoggingAdd("INI: Passive Enabled")
    Else
      blnResult = cJN_FALSE
      Call cmnddatalogging.jnDataLoggingAdd("INI: Passive Disabled")
    End If
    Return blnResult
  End Function
End Module
