' Reads and checks the settings in the options section of the program's INI files, one function
' per setting. Each function reads its key, normalises the text and returns either a usable value
' or an empty or default string. Some also rewrite or delete the key, save a message for the user,
' or ask a yes/no question. The pre-batch and post-batch functions run the SQL text stored in the
' INI against csDBName through jnFetchSingleData and return the value it gives. The functions
' share no state other than the INI files, so they can be called in any order.
Imports Report_Runner.mdlGlobal

Partial Module jnINIBatch

  ''' <summary>
  ''' Returns the maximum run time for a batch, in minutes, as text. The value is read from
  ''' C_INI_FILE_NAME, not from csINIFileName, which the other functions here use.
  ''' </summary>
  Public Function jnGet_MaxExecutionTime() As String

    ' When the key is missing, "359700" is used; it is numeric and inside the accepted range, so
    ' it passes the range test unchanged.
    Dim strNumberOfMinutes As String = jxUCaseTrim(jnGet_INI_Value(C_INI_FILE_NAME, C_OPTIONS_SECTION, "MAX_EXECUTION_MINUTES", "359700"))
    ' Out-of-range, non-numeric and failing values all fall back to "5832". Examples: "5" is below
    ' 10, so the result is "5832" and the key is deleted. "abc" also gives "5832", but the key is
    ' left in the file.
    Try
      ' Confirm it is a number
      If IsNumeric(strNumberOfMinutes) Then
        ' Convert to a number for testing
        Dim lngMinutes As Long = CLng(strNumberOfMinutes)
        ' Arbitrary value for testing
        If lngMinutes >= 10 And lngMinutes <= 525600 Then
          ' Ok
        Else
          ' Use default value
          strNumberOfMinutes = "5832" ' Arbitrary value
          ' Deleting the bad key means the next read falls back to the "359700" default instead of
          ' finding the same out-of-range value.
          Call jxDelete_INI_Value(C_INI_FILE_NAME, C_OPTIONS_SECTION, "MAX_EXECUTION_MINUTES")
        End If
      Else
        ' Use default value
        strNumberOfMinutes = "5832" ' Arbitrary value
      End If
    Catch ex As Exception
      ' IsNumeric accepts text such as "1E20", but CLng throws an overflow for it, so such a value
      ' ends up here and the error is saved.
      strNumberOfMinutes = "5832" ' Arbitrary value
      Call jxSaveErrorMessage(ex)
    End Try
    ' The dialog is considered only when jnItemInEnum does not match the value against "5832". A
    ' fallback value therefore never prompts, while a valid setting such as "60" can.
    If jnItemInEnum(strNumberOfMinutes, "5832") Then
      ' Ok
    Else
      If jnIsSystemDefault_MaxExecutionTime() Then
        ' Dont ask.  Cant  do a messagebox in a call made from another thread.
      Else
        ' jxYesNo blocks until the user answers, which is why the system-default check above must
        ' skip it when this runs from another thread.
        Dim blnReply As Boolean = jxYesNo("Maximum execution time for a Report Batch is greater than 30 minutes which will cause infinite reports to stop automatically. Do you want to reset the maximum back to 30 minutes?" _
                            , C_MSG_BOX_INSTRUCTION_DEFAULT _
                            , "The maximum execution time for a Report Batch is set to " & C_vbTab & strNumberOfMinutes & " minutes." _
                            )
        If blnReply Then
          ' A "yes" both returns "30" and persists it to the INI. A "no" leaves the configured
          ' value in place without writing anything.
          strNumberOfMinutes = "30"
          Call jxWrite_INI_Value(C_INI_FILE_NAME, C_OPTIONS_SECTION, "MAX_EXECUTION_MINUTES", strNumberOfMinutes)
        End If
      End If
    End If
    Return strNumberOfMinutes

  End Function


  ' #####################################################################################################################################################

  Public Function jnINICheckForReturnReceiptRequested() As String

    jnINICheckForReturnReceiptRequested = ""

    ' Returns C_NO_REPLY when the key is empty or missing. Otherwise it returns an upper-cased
    ' prefix of the setting.
    Dim strExecuteQuiet As String = jxUCaseTrim(jnGet_INI_Value(csINIFileName, C_OPTIONS_SECTION, "RETURN_RECEIPT_REQUESTED", ""))
    jnINICheckForReturnReceiptRequested = C_NO_REPLY
    If strExecuteQuiet = "" Then
      '' Ok - Not present or not set
    Else
      ' The first two characters are tested against C_NO_REPLY. On a match, that two-character
      ' value is returned and the key is removed from the INI.
      jnINICheckForReturnReceiptRequested = jxUCaseLeft(strExecuteQuiet, 2)
      If jnItemInEnum(jnINICheckForReturnReceiptRequested, C_NO_REPLY) Then
        Call jxDelete_INI_Value(csINIFileName, C_OPTIONS_SECTION, "RETURN_RECEIPT_REQUESTED")
      Else
        ' Any other setting is cut to its first character. For example, "yes" becomes "Y", unless
        ' "YE" matches C_NO_REPLY.
        jnINICheckForReturnReceiptRequested = jxUCaseLeft(strExecuteQuiet, 1)
      End If
    End If
    jnINICheckForReturnReceiptRequested = jnINICheckForReturnReceiptRequested

  End Function

  ''' <summary>
  ''' Runs the pre-batch SQL stored in RUN_SQL_PRE_BATCH and returns its single value, or an empty
  ''' string. The empty and non-empty outcomes both write a forced audit log line, so every
  ''' configured query leaves a trace.
  ''' </summary>
  Public Function jnINICheckForPreBatchRunSQLPreBatch() As String

    jnINICheckForPreBatchRunSQLPreBatch = ""

    Dim strPreBatchSQL As String = Trim(jnGet_INI_Value(csINIFileName, C_OPTIONS_SECTION, "RUN_SQL_PRE_BATCH", ""))
    jnINICheckForPreBatchRunSQLPreBatch = ""
    If strPreBatchSQL = "" Then
      '' Ok - Not present or not set
    Else
      ' The query passed on is the trimmed ini text. An empty
      ' result and a query that returns nothing cannot be told apart.
      jnINICheckForPreBatchRunSQLPreBatch = jnFetchSingleData(csDBName, strPreBatchSQL, 1, 1, "")
      If jnINICheckForPreBatchRunSQLPreBatch = "" Then
        Call jxAuditStackLogAPPPerfMsgFORCE_Level_9("Pre-Batch SQL returned no data.")
        jnINICheckForPreBatchRunSQLPreBatch = ""
      Else
        Call jxAuditStackLogAPPPerfMsgFORCE_Level_9("Pre-Batch SQL returned data for Banner Header.")
      End If
    End If
    jnINICheckForPreBatchRunSQLPreBatch = jnINICheckForPreBatchRunSQLPreBatch

  End Function

  ''' <summary>
  ''' Same flow as the pre-batch function, using RUN_SQL_POST_BATCH_IF_GOOD. Only a non-empty result
  ''' is logged.
  ''' </summary>
  Public Function jnINICheckForPostBatchIfGOODRunSQLPostBatch() As String

    jnINICheckForPostBatchIfGOODRunSQLPostBatch = ""

    Dim strPostBatchSQL As String = Trim(jnGet_INI_Value(csINIFileName, C_OPTIONS_SECTION, "RUN_SQL_POST_BATCH_IF_GOOD", ""))
    jnINICheckForPostBatchIfGOODRunSQLPostBatch = ""
    If strPostBatchSQL = "" Then
      '' Ok - Not present or not set
    Else
      ' As with the pre-batch query, the trimmed text is run and an empty result is returned
      ' as empty without a log entry.
      jnINICheckForPostBatchIfGOODRunSQLPostBatch = jnFetchSingleData(csDBName, strPostBatchSQL, 1, 1, "")
      If jnINICheckForPostBatchIfGOODRunSQLPostBatch = "" Then
        '' Ok - SQL returned no data
        jnINICheckForPostBatchIfGOODRunSQLPostBatch = ""
      Else
        ' This log text is the same one the IF_BAD function writes, so the log alone does not show
        ' which of the two queries ran.
        Call jxAuditStackLogAPPPerfMsgFORCE_Level_9("Post-Batch SQL returned data for Folder Name.")
      End If
    End If
    jnINICheckForPostBatchIfGOODRunSQLPostBatch = jnINICheckForPostBatchIfGOODRunSQLPostBatch

  End Function

  ''' <summary>
  ''' Runs the SQL in RUN_SQL_POST_BATCH_IF_BAD. Apart from the key it reads, this matches the
  ''' IF_GOOD function line for line.
  ''' </summary>
  Public Function jnINICheckForPostBatchIfBADRunSQLPostBatch() As String

    jnINICheckForPostBatchIfBADRunSQLPostBatch = ""

    Dim strPostBatchSQL As String = Trim(jnGet_INI_Value(csINIFileName, C_OPTIONS_SECTION, "RUN_SQL_POST_BATCH_IF_BAD", ""))
    jnINICheckForPostBatchIfBADRunSQLPostBatch = ""
    If strPostBatchSQL = "" Then
      '' Ok - Not present or not set
    Else
      jnINICheckForPostBatchIfBADRunSQLPostBatch = jnFetchSingleData(csDBName, strPostBatchSQL, 1, 1, "")
      If jnINICheckForPostBatchIfBADRunSQLPostBatch = "" Then
        '' Ok - SQL returned no data
        jnINICheckForPostBatchIfBADRunSQLPostBatch = ""
      Else
        Call jxAuditStackLogAPPPerfMsgFORCE_Level_9("Post-Batch SQL returned data for Folder Name.")
      End If
    End If
    jnINICheckForPostBatchIfBADRunSQLPostBatch = jnINICheckForPostBatchIfBADRunSQLPostBatch

  End Function

  ''' <summary>
  ''' Returns a normalised Crystal language ID of at most 8 characters, or an empty string when the
  ''' setting is absent or fails the numeric check.
  ''' </summary>
  Public Function jnINICheckForCrystalLanguageID() As String

    jnINICheckForCrystalLanguageID = ""

    ' This upper-cased copy is used only to test whether the key has a value. The text that is
    ' actually used is read again below.
    Dim strCrystalLanguageID As String = jxUCaseTrim(jnGet_INI_Value(csINIFileName, C_OPTIONS_SECTION, "CRYSTAL_LANGUAGE_ID", ""))
    jnINICheckForCrystalLanguageID = ""
    If strCrystalLanguageID = "" Then
       '' Ok - Not present or not set
    Else
      Dim strWasValue As String = jnGet_INI_Value(csINIFileName, C_OPTIONS_SECTION, "CRYSTAL_LANGUAGE_ID")
      ' Keeps letters, digits and underscores, upper-cased and trimmed. If the result differs from
      ' the raw text, the cleaned form is written back to the INI.
      jnINICheckForCrystalLanguageID = jxRemPunctToUCaseTrim_KeepChars(strWasValue, "_")
      If strWasValue = jnINICheckForCrystalLanguageID Then
        '' Ok.  No change
      Else
        ' The write-back happens before the cut to 8 characters, so the INI can hold a longer
        ' cleaned value than the one returned.
        Call jxWrite_INI_Value(csINIFileName, C_OPTIONS_SECTION, "CRYSTAL_LANGUAGE_ID", jnINICheckForCrystalLanguageID)
      End If
      jnINICheckForCrystalLanguageID = Left(jnINICheckForCrystalLanguageID, 8)
      ' Only text that jnIsNumeric accepts is returned. Anything else saves the explanatory
      ' message and yields an empty string, so callers treat it as not set.
      If jnIsNumeric(jnINICheckForCrystalLanguageID) Then
      Else
        Call jxSaveStackMsg("Crystal language ID must only contain letters, numbers and underscores # and is not the same as your windows language ID. " _
                          & C_vbCrLf _
                          & "Your value will be ignored. " _
                          & C_vbCrLf _
                          & "Please enter a different value in the .ini file - " _
                          , "" _
                          , "When does this occur?" _
                          & C_vbCrLf _
                          & "Some Crystal Reports do not run with languages other than the the default language; and they return no error, but do not run at all. " _
                          & C_vbCrLf _
                          & "This can occur when the report contains user-defined functions that generate their own print date. " _
                          & C_vbCrLf _
                          & "Search the web for information on crystal languages and language IDs - " _
                          )
        jnINICheckForCrystalLanguageID = ""
      End If
    End If
    jnINICheckForCrystalLanguageID = jnINICheckForCrystalLanguageID

  End Function

  ' S m a r t H T M L
  Public Function jnINICheckForSmartHTMLColumnTitleRow() As String

    jnINICheckForSmartHTMLColumnTitleRow = ""

    ' The three SmartHTML row and format functions share one pattern. They test for presence on
    ' the upper-cased value, then reread and clean the raw value keeping underscores, and return
    ' it only when jnIsNumeric accepts it. Unlike the Crystal ID, the cleaned value is never
    ' written back.
    Dim strSmartHTMLColumnTitleRow As String = jxUCaseTrim(jnGet_INI_Value(csINIFileName, C_OPTIONS_SECTION, "SMARTHTML_COLUMN_TITLE_ROW", ""))
    jnINICheckForSmartHTMLColumnTitleRow = ""
    If strSmartHTMLColumnTitleRow = "" Then
       '' Ok - Not present or not set
    Else
      jnINICheckForSmartHTMLColumnTitleRow = jxRemPunctToUCaseTrim_KeepChars(jnGet_INI_Value(csINIFileName, C_OPTIONS_SECTION, "SMARTHTML_COLUMN_TITLE_ROW"), "_")
      ' No range is checked here. Any value jnIsNumeric accepts is returned, and its ordering
      ' against the header row and the data rows is not compared.
      If jnIsNumeric(jnINICheckForSmartHTMLColumnTitleRow) Then
      Else
        Call jxSaveStackMsg("The Smart HTML Column Title Row must be a number." _
                          & C_vbCrLf _
                          & "One or both may be incorrect. " _
                          & C_vbCrLf _
                          & "Your value will be ignored. " _
                          , "" _
                          , "It can only be a number because it describes which row in a grid should be used as the Column Title Row." _
                          & C_vbCrLf _
                          & "The value must reference a row before the Column Header Row, if any (see .ini setting); and both must preceed the first row of data in the grid." _
                          )
        jnINICheckForSmartHTMLColumnTitleRow = ""
      End If
    End If
    jnINICheckForSmartHTMLColumnTitleRow = jnINICheckForSmartHTMLColumnTitleRow

  End Function

  ''' <summary>
  ''' Same flow as the column title row, for SMARTHTML_COLUMN_HEADER_ROW. A non-numeric value saves
  ''' a message and returns an empty string.
  ''' </summary>
  Public Function jnINICheckForSmartHTMLColumnHeaderRow() As String

    jnINICheckForSmartHTMLColumnHeaderRow = ""

    Dim strSmartHTMLColumnHeaderRow As String = jxUCaseTrim(jnGet_INI_Value(csINIFileName, C_OPTIONS_SECTION, "SMARTHTML_COLUMN_HEADER_ROW", ""))
    jnINICheckForSmartHTMLColumnHeaderRow = ""
    If strSmartHTMLColumnHeaderRow = "" Then
       '' Ok - Not present or not set
    Else
      jnINICheckForSmartHTMLColumnHeaderRow = jxRemPunctToUCaseTrim_KeepChars(jnGet_INI_Value(csINIFileName, C_OPTIONS_SECTION, "SMARTHTML_COLUMN_HEADER_ROW"), "_")
      If jnIsNumeric(jnINICheckForSmartHTMLColumnHeaderRow) Then
      Else
        Call jxSaveStackMsg("The Smart HTML Column Header Row must be a number." _
                          & C_vbCrLf _
                          & "One or both may be incorrect. " _
                          & C_vbCrLf _
                          & "Your value will be ignored. " _
                          , "" _
                          , "It can only be a number because it describes which row in a grid should be used as the Column Header Row." _
                          & C_vbCrLf _
                          & "The value must reference a row before the first row of data in the grid." _
                          )
        jnINICheckForSmartHTMLColumnHeaderRow = ""
      End If
    End If
    jnINICheckForSmartHTMLColumnHeaderRow = jnINICheckForSmartHTMLColumnHeaderRow

  End Function
  ''' <summary>
  ''' Same flow again, for SMARTHTML_COLUMN_HEADER_FORMAT.
  ''' </summary>
  Public Function jnINICheckForSmartHTMLColumnHeaderFormat() As String

    jnINICheckForSmartHTMLColumnHeaderFormat = ""

    Dim strSmartHTMLColumnHeaderFormat As String = jxUCaseTrim(jnGet_INI_Value(csINIFileName, C_OPTIONS_SECTION, "SMARTHTML_COLUMN_HEADER_FORMAT", ""))
    jnINICheckForSmartHTMLColumnHeaderFormat = ""
    If strSmartHTMLColumnHeaderFormat = "" Then
       '' Ok - Not present or not set
    Else
      jnINICheckForSmartHTMLColumnHeaderFormat = jxRemPunctToUCaseTrim_KeepChars(jnGet_INI_Value(csINIFileName, C_OPTIONS_SECTION, "SMARTHTML_COLUMN_HEADER_FORMAT"), "_")
      ' The test is only jnIsNumeric, so a number other than the 1 or 2 named in the message is
      ' still returned.
      If jnIsNumeric(jnINICheckForSmartHTMLColumnHeaderFormat) Then
      Else
        Call jxSaveStackMsg("The Smart HTML Column Header Format must be a number, 1 or 2." _
                          & C_vbCrLf _
                          & "One or both may be incorrect. " _
                          & C_vbCrLf _
                          & "Your value will be ignored. " _
                          , "" _
                          , "It can only be a number (1 or 2) because it describes which row in a grid should be used as the Column Header Format Row." _
                          & C_vbCrLf _
                          & "The value must reference a row before the first row of data in the grid; and preferibly the last row before the data begins." _
                          )
        jnINICheckForSmartHTMLColumnHeaderFormat = ""
      End If
    End If
    jnINICheckForSmartHTMLColumnHeaderFormat = jnINICheckForSmartHTMLColumnHeaderFormat

  End Function
  ''' <summary>
  ''' Returns the custom CSS file name exactly as written in the INI, with its case kept. It returns
  ''' an empty string when the key is unset, when jxES holds for the name, or when the file cannot
  ''' be found.
  ''' </summary>
  Public Function jnINICheckForSmartHTMLCustomCSSFileName() As String

    jnINICheckForSmartHTMLCustomCSSFileName = ""

    ' This upper-cased copy only decides whether the key is present. Both outcomes are logged,
    ' including "<not set>".
    Dim strSmartHTMLColumnHeaderFormat As String = jxUCaseTrim(jnGet_INI_Value(csINIFileName, C_OPTIONS_SECTION, "SMARTHTML_CUSTOM_CSS", ""))
    jnINICheckForSmartHTMLCustomCSSFileName = ""
    If strSmartHTMLColumnHeaderFormat = "" Then
       '' Ok - Not present or not set
       jxAuditStackLogInfoOrPerformance("Smart HTML Custom CSS File Name: <not set>.")
    Else
      ' The raw value, not the upper-cased one, is kept, because it is later joined to a folder
      ' path to find the file.
      jnINICheckForSmartHTMLCustomCSSFileName = jnGet_INI_Value(csINIFileName, C_OPTIONS_SECTION, "SMARTHTML_CUSTOM_CSS")
      jxAuditStackLogInfoOrPerformance("Smart HTML Custom CSS File Name: [" & jnINICheckForSmartHTMLCustomCSSFileName & "].")
      ' jxES is applied to the raw text read again from the INI, after the presence test above was
      ' made on the trimmed, upper-cased copy.
      If jxES(jnINICheckForSmartHTMLCustomCSSFileName) Then
        Call jxSaveStackMsg("A custom CSS filename was not supplied." _
                          & C_vbCrLf _
                          & "The name of the custom CSS file in the .ini must correspond to the name of the .css file inside your folder - " _
                          & C_vbCrLf _
                          & jnGet_INI_Value(csINIFileName, C_OPTIONS_SECTION, "SMARTHTML_CUSTOM_CSS") _
                          )
        jnINICheckForSmartHTMLCustomCSSFileName = ""
        jnINICheckForSmartHTMLCustomCSSFileName = ""
      Else
      ' The file is looked for in the folder named by GLOBAL_INFINITE_CROW_TEMPLATE_FOLDER. When
      ' that key is missing, its empty default goes into jxPathString as the folder.
      If jxFileExists(jxPathString(jnGet_INI_Value(csINIFileName, C_OPTIONS_SECTION, "GLOBAL_INFINITE_CROW_TEMPLATE_FOLDER", ""), jnINICheckForSmartHTMLCustomCSSFileName)) Then
        Call jxAuditStackLogAPPPerfMsgFORCE_Level_9("A custom CSS file was referenced and found.")
      Else
        Call jxSaveStackMsg("A custom CSS filename was supplied but the .css file does not exist - " _
                          & C_vbCrLf _
                          & jnGet_INI_Value(csINIFileName, C_OPTIONS_SECTION, "SMARTHTML_CUSTOM_CSS") _
                          & C_vbCrLf _
                          & "The name of the custom CSS file in the .ini must correspond to the name of the .css file inside your folder" _
                          )
        ' A name that cannot be found is returned as empty, so callers fall back to behaving as if
        ' no custom CSS was configured.
        jnINICheckForSmartHTMLCustomCSSFileName = ""
        jnINICheckForSmartHTMLCustomCSSFileName = ""
      End If
      End If
    End If
    jnINICheckForSmartHTMLCustomCSSFileName = jnINICheckForSmartHTMLCustomCSSFileName

  End Function

  ' #####################################################################################################################################################
  ' #####################################################################################################################################################
  Public Function jnINICheckForUseBelowNormalTaskPriority() As String

    ' Default for not found or not 1
    jnINICheckForUseBelowNormalTaskPriority = C_NO_REPLY
    ' The value read replaces the C_NO_REPLY start value, so a missing or empty setting returns an
    ' empty string, not C_NO_REPLY.
    jnINICheckForUseBelowNormalTaskPriority = jxRemPunctToUCaseTrim(jnGet_INI_Value(csINIFileName, C_OPTIONS_SECTION, "USE_BELOWNORMAL_TASK_PRIORITY", ""))
    ' Any value that jnItemInEnum does not match against C_BOOLEAN_PREFERENCE_FALSE, including an
    ' empty one, leads to the question below.
    If jnItemInEnum(jnINICheckForUseBelowNormalTaskPriority, C_BOOLEAN_PREFERENCE_FALSE) Then
      ' Ok
    Else
      If jxYesNo("Do you want to do a Task Manager Scheduled Task on all task priorities less than 4 ONLY.  If you say NO, then you will be forced to accept normal priority only." _
                 , C_MSG_BOX_INSTRUCTION_DEFAULT _
                 , "The only way to schedule batches and reports off the master file is to select a task manager below normal priority.  The priority levels 4 and higher include normal as well as higher priority levels, which will cause memory shortage and other problems ... possibly a reboot." _
                 ) = True Then
        ' The setting is read from csINIFileName, but this write and the delete below act on
        ' C_INI_FILE_NAME.
        Call jxWrite_INI_Value(C_INI_FILE_NAME, C_OPTIONS_SECTION, "USE_BELOWNORMAL_TASK_PRIORITY", C_BOOLEAN_PREFERENCE_FALSE)
      Else
        jxDelete_INI_Value(C_INI_FILE_NAME, C_OPTIONS_SECTION, "USE_BELOWNORMAL_TASK_PRIORITY")
      End If
    End If
    ' The function returns the value it originally read. The answer the user just gave is not
    ' reflected in the result until the key is read again on a later call.
    jnINICheckForUseBelowNormalTaskPriority = jnINICheckForUseBelowNormalTaskPriority

  End Function

  ' #####################################################################################################################################################

End Module
