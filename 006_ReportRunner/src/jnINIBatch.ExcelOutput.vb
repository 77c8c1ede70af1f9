' Reads the batch INI settings that shape Excel report output and turns them into module state,
' log lines and returned strings. jnSet_XLS_Merge_And_Header sets bXLSMerge, which
' jnSet_XLS_Trailer then reads, so the header routine must run first. Both routines append bare
' file names to jnRRBatchOutputFilesArrayList. jnSet_XLS_OutputFilename and
' jnXLSDeleteInputFilesCheck read that list back by offsets from
' jnConstBatchOutputFilesSectionIndex. Each jnINICheckFor function finds a search file through
' jnDefineSearchFile, reads one key from it, logs it, and returns it uppercased and right-trimmed.
Partial Module jnINIBatch
  Sub jnSet_XLS_Merge_And_Header()
    Dim strMerge As String = ""

    ' The merge flag is read from the import section when the report file choice is IMPORT, and
    ' from the report section otherwise. The comparison ignores case and surrounding spaces, and a
    ' missing key counts as 0.
    If (UCase(LTrim(RTrim(jnIniStandardReportFileChoice))) <> "IMPORT") Then
      bXLSMerge = jnToLong(jnGetIniBasic(jnConstIniReportSection, "XLSMerge", "0"))
    Else
      bXLSMerge = jnToLong(jnGetIniBasic(jnConstIniImportSection, "XLSMerge", "0"))
    End If
    '==========================================================================

    If (bXLSMerge) Then
      ' The name is uppercased before the ".XLS" search, so a lower-case extension in the INI
      ' still matches.
      strMerge = UCase(RTrim(LTrim(jnGetIniBasic(jnConstIniJNTAMControl, "XLSMergeFilename", ""))))
      If (jnIsNotNull(strMerge, "")) Then
        Dim lngLastLoc As Long
        ' This keeps the text after the last backslash jnLastIndexOfVB finds, then the text up to
        ' the position it reports for ".XLS", which leaves the file name without its folder.
        lngLastLoc = jnLastIndexOfVB(strMerge, "\")
        strMerge = RTrim(LTrim(Mid(strMerge, lngLastLoc + 1)))
        lngLastLoc = jnLastIndexOfVB(strMerge, ".XLS")
        strMerge = RTrim(LTrim(Mid(strMerge, 1, lngLastLoc)))

        jnLogBatchDetail("XLSMerge: " & strMerge, ,, 1)
        ' The header name is appended before the trailer name, because the trailer routine only
        ' runs its branch once this flag is set.
        jnRRBatchOutputFilesArrayList.Add(strMerge)
      End If
    End If
  End Sub

  Sub jnSet_XLS_Trailer()
    Dim strTrailer As String = ""

    ' This depends on bXLSMerge having already been set by jnSet_XLS_Merge_And_Header; on its own
    ' it reads no merge key.
    If (bXLSMerge) Then
      strTrailer = UCase(RTrim(LTrim(jnGetIniBasic(jnConstIniJNTAMControl, "XLSTrailerFilename", ""))))
      If (jnIsNotNull(strTrailer, "")) Then
        Dim lngLastLoc As Long
        lngLastLoc = jnLastIndexOfVB(strTrailer, "\")
        strTrailer = RTrim(LTrim(Mid(strTrailer, lngLastLoc + 1)))
        lngLastLoc = jnLastIndexOfVB(strTrailer, ".XLS")
        strTrailer = RTrim(LTrim(Mid(strTrailer, 1, lngLastLoc)))

        jnLogBatchDetail("XLSMerge Trailer: " & strTrailer, ,, 1)
        jnRRBatchOutputFilesArrayList.Add(strTrailer)
      End If

    End If
  End Sub

  ''' <summary>
  ''' Lookup order: a non-empty XLSOverrideFilename is returned as is. Otherwise, a non-empty
  ''' XLSMerge in the batch output files section selects list slot index+1, and an empty one selects
  ''' index+2.
  ''' </summary>
  Function jnSet_XLS_OutputFilename() As String
    Dim strMerge As String = ""

    strMerge = UCase(RTrim(LTrim(jnGetIniBasic(jnConstIniJNTAMControl, "XLSOverrideFilename", ""))))
    If (jnIsNotNull(strMerge, "")) Then
      jnSet_XLS_OutputFilename = strMerge
    Else
      strMerge = UCase(RTrim(LTrim(jnGetIniBasic(jnConstINIBatchOutputFilesSection, "XLSMerge", ""))))
      If (jnIsNotNull(strMerge, "")) Then
        ' Item throws if the list holds fewer entries than this offset, so the list must already
        ' be filled before this call.
        jnSet_XLS_OutputFilename = jnRRBatchOutputFilesArrayList.Item(jnConstBatchOutputFilesSectionIndex + 1)
      Else
        jnSet_XLS_OutputFilename = jnRRBatchOutputFilesArrayList.Item(jnConstBatchOutputFilesSectionIndex + 2)
      End If
    End If
  End Function

  '*****************************
  'if no overrides, return true
  '*****************************
  Function jnXLSMailOutputCheck() As Boolean
    ' The result stays True when XLSMailEmailList is empty, so mail settings are only applied when
    ' a list exists.
    jnXLSMailOutputCheck = True

    Dim strMerge As String = ""
    strMerge = UCase(RTrim(LTrim(jnGetIniBasic(jnConstINIXLSMailSection, "XLSMailEmailList", ""))))
    Dim strMergeSubject As String = ""
    If (jnIsNotNull(strMerge, "")) Then
      Dim bEmailList As Boolean
      bEmailList = (jnINICheckForXLSMailEmailList(strMerge))

      strMergeSubject = UCase(RTrim(LTrim(jnGetIniBasic(jnConstINIXLSMailSection, "XLSMailSubject", ""))))
      If (jnIsNotNull(strMergeSubject, "")) Then
        jnLogBatchDetail("XLSMailSubject: " & strMergeSubject, ,, 1)
        jnMail.strMailSubject = strMergeSubject
      End If

      ' The attachment path is uppercased but not trimmed, unlike the other keys read here.
      Dim strAttachmentFile As String = UCase(jnGetIniBasic(jnConstINIXLSMailSection, "XLSMailAttachment", ""))
      If (jnIsNotNull(strAttachmentFile)) Then
        jnLogBatchDetail("XLSMailAttachment: " & strAttachmentFile, ,, 1)
        jnMail.strMailArrayListFileAttachments.Add(strAttachmentFile)

        Dim bBodyFile As Boolean
        bBodyFile = jnIsNotNull(jnGetIniBasic(jnConstINIXLSMailSection, "XLSMailBodyFile", ""))

        ' When there is an attachment, the result is False if a body file is also configured and
        ' True if it is not.
        If (bBodyFile) Then
          jnXLSMailOutputCheck = False
        Else
          jnXLSMailOutputCheck = True
        End If
      Else
        Dim bBodyCheck As Boolean
        bBodyCheck = (jnINICheckForXLSMailBody(strMerge))
        ' With no attachment, the result is always False once an email list exists.
        jnXLSMailOutputCheck = False
      End If

    End If
  End Function

  Sub jnXLSDeleteInputFilesCheck()
    ' The routine returns at once when the entry at the section index is non-empty.
    ' bSearchDupInput chooses between the deduplicated list and the full list for this test and
    ' for every read below.
    If (jnIsNotNull(If(bSearchDupInput, jnRRBatchOutputFilesDupsremovedArrayList.Item(jnConstBatchOutputFilesSectionIndex), jnRRBatchOutputFilesArrayList.Item(jnConstBatchOutputFilesSectionIndex)), "")) Then Exit Sub

    Dim bDidOutput As Boolean
    ' The loop starts at section index plus base index, ends at the count minus the base, and
    ' advances by jnConstBatchOutputFilesSectionMult, so only every Mult-th entry is inspected.
    For i = jnConstBatchOutputFilesSectionIndex + jnConstBatchOutputFilesSectionBaseIndex To _
        jnRRBatchOutputFilesArrayList.Count - jnConstBatchOutputFilesSectionBaseIndex Step jnConstBatchOutputFilesSectionMult
      ' Any one of the four InStr tests exceeding jnConstNotFound causes the file to be deleted.
      ' Names are trimmed and uppercased before each test.
      If (InStr(1, Trim(UCase(If(bSearchDupInput, jnRRBatchOutputFilesDupsremovedArrayList.Item(i), jnRRBatchOutputFilesArrayList.Item(i)))), jnConstExtInputCsv) > jnToLong(jnConstNotFound) Or
         InStr(1, Trim(UCase(If(bSearchDupInput, jnRRBatchOutputFilesDupsremovedArrayList.Item(i), jnRRBatchOutputFilesArrayList.Item(i)))), Trim(UCase(jnConstExtExcel))) > jnToLong(jnConstNotFound) Or
         InStr(1, Trim(UCase(If(bSearchDupInput, jnRRBatchOutputFilesDupsremovedArrayList.Item(i), jnRRBatchOutputFilesArrayList.Item(i)))), Trim(UCase(jnConstExtExcelC))) > jnToLong(jnConstNotFound) Or
         InStr(1, Trim(UCase(If(bSearchDupInput, jnRRBatchOutputFilesDupsremovedArrayList.Item(i), jnRRBatchOutputFilesArrayList.Item(i)))), Trim(UCase(jnConstExtLiteralPdf))) > jnToLong(jnConstNotFound)) Then
        ' The deletion result is kept in bDidOutput, and the loop carries on whatever it returns.
        bDidOutput = jnDeleteFileSingle(If(bSearchDupInput, jnRRBatchOutputFilesDupsremovedArrayList.Item(i), jnRRBatchOutputFilesArrayList.Item(i)))
      End If
    Next
  End Sub

#Disable Warning IDE1006 ' Naming Styles
  Function jnINICheckForXLSPassword() As String
#Enable Warning IDE1006 ' Naming Styles
    Dim strSearchFile As String = UCase(jnDefineSearchFile(""))
    jnINICheckForXLSPassword = ""

    If (jnIsNotNull(strSearchFile, "")) Then
      ' The password is trimmed and uppercased, so letter case set in the INI is not kept.
      jnINICheckForXLSPassword = Trim(UCase(jnGetIniBasic(strSearchFile, jnConstIniXLSPasswordSection, "")))
      If (jnIsNotNull(jnINICheckForXLSPassword, "")) Then
        jnINICheckForXLSPassword = RTrim(jnINICheckForXLSPassword)
        ' Only "(set)" is logged, so the password value never reaches the batch log.
        jnLogBatchDetail("XLSPassword: (set)", ,, 1)
      Else
        jnLogBatchDetail("XLSPassword: " & jnConstUnProtectedString, ,, 1)
        jnINICheckForXLSPassword = ""
      End If

    End If

    jnINICheckForXLSPassword = jnINICheckForXLSPassword
  End Function

#Disable Warning IDE1006 ' Naming Styles
  Function jnINICheckForXLSPasswordMaster() As String
#Enable Warning IDE1006 ' Naming Styles
    Dim strSearchFile As String = UCase(jnDefineSearchFile(""))
    jnINICheckForXLSPasswordMaster = ""

    If (jnIsNotNull(strSearchFile, "")) Then
      ' jnConstDefaultStringValue is passed as an extra default, so the caller can tell an absent
      ' key apart from an empty one.
      jnINICheckForXLSPasswordMaster = Trim(UCase(jnGetIniBasic(strSearchFile, jnConstIniXLSPasswordSection, "", jnConstDefaultStringValue)))
      ' A value equal to the default constant is returned unchanged and not logged.
      If (jnIsNotNull(jnINICheckForXLSPasswordMaster, "") And Not jnINICheckForXLSPasswordMaster = jnConstDefaultStringValue) Then
        jnINICheckForXLSPasswordMaster = RTrim(jnINICheckForXLSPasswordMaster)
        jnLogBatchDetail("XLSPasswordMasterCustomer: (set)", ,, 1)
      End If

    Else
      ' With no search file, the default constant is returned, not an empty string as in
      ' jnINICheckForXLSPassword.
      jnINICheckForXLSPasswordMaster = jnConstDefaultStringValue
    End If

    jnINICheckForXLSPasswordMaster = jnINICheckForXLSPasswordMaster
  End Function

#Disable Warning IDE1006 ' Naming Styles
  Function jnINICheckForXLSMerge() As String
#Enable Warning IDE1006 ' Naming Styles
    Dim strSearchFile As String = UCase(jnDefineSearchFile(""))
    ' jnConstIniDefaultXLSMerge is returned both when there is no search file and when the
    ' override key is missing.
    jnINICheckForXLSMerge = jnConstIniDefaultXLSMerge

    If (jnIsNotNull(strSearchFile, "")) Then
      jnINICheckForXLSMerge = RTrim(UCase(jnGetIniBasic(strSearchFile, jnConstINIOverridesXLSMerge, jnConstIniDefaultXLSMerge)))
      ' Unlike the other readers, this one tests against jnConstStrSpace rather than an empty
      ' string before it logs.
      If (jnIsNotNull(jnINICheckForXLSMerge, jnConstStrSpace)) Then
        jnLogBatchDetail("XLSMerge: " & jnINICheckForXLSMerge, ,, 1)
      End If
    End If

    jnINICheckForXLSMerge = jnINICheckForXLSMerge
  End Function

#Disable Warning IDE1006 ' Naming Styles
  Function jnINICheckForXLSHeaderFileName() As String
#Enable Warning IDE1006 ' Naming Styles
    Dim strSearchFile As String = UCase(jnDefineSearchFile(""))
    jnINICheckForXLSHeaderFileName = ""

    If (jnIsNotNull(strSearchFile, "")) Then
      ' The result is empty when there is no search file or no header entry, and callers get that
      ' empty string.
      jnINICheckForXLSHeaderFileName = RTrim(UCase(jnGetIniBasic(strSearchFile, jnConstIniXLSHeaderSection, jnConstIniXLSHeaderFile, "")))
      If (jnIsNotNull(jnINICheckForXLSHeaderFileName, "")) Then
        jnLogBatchDetail("XLSHeader:  " & jnINICheckForXLSHeaderFileName, ,, 1)
      End If
    End If

    jnINICheckForXLSHeaderFileName = jnINICheckForXLSHeaderFileName
  End Function

#Disable Warning IDE1006 ' Naming Styles
  Function jnINICheckForXLSTrailerFileName() As String
#Enable Warning IDE1006 ' Naming Styles
    Dim strSearchFile As String = UCase(jnDefineSearchFile(""))
    jnINICheckForXLSTrailerFileName = ""

    If (jnIsNotNull(strSearchFile)) Then
      ' The trailer file name is read from jnConstIniXLSTrailerSection under
      ' jnConstIniXLSTrailerFile, with an empty default.
      jnINICheckForXLSTrailerFileName = RTrim(UCase(jnGetIniBasic(strSearchFile, jnConstIniXLSTrailerSection, jnConstIniXLSTrailerFile, "")))
      If (jnIsNotNull(jnINICheckForXLSTrailerFileName, "")) Then
        jnLogBatchDetail("XLSTrailer: " & jnINICheckForXLSTrailerFileName, ,, 1)
      End If
    End If

    jnINICheckForXLSTrailerFileName = jnINICheckForXLSTrailerFileName
  End Function

#Disable Warning IDE1006 ' Naming Styles
  Function jnINICheckForXLSOverrideFileName() As String
#Enable Warning IDE1006 ' Naming Styles
    Dim strSearchFile As String = UCase(jnDefineSearchFile(""))
    jnINICheckForXLSOverrideFileName = ""

    If (jnIsNotNull(strSearchFile, "")) Then
      jnINICheckForXLSOverrideFileName = RTrim(UCase(jnGetIniBasic(strSearchFile, jnConstIniOverrideSection, jnConstIniXLSOverrideFile, "")))
      If (jnIsNotNull(jnINICheckForXLSOverrideFileName, "")) Then
        ' The full configured value is logged first, and then jnGetFilenameString reduces it to
        ' the file-name part, which is what gets returned.
        jnLogBatchDetail("XLSOverrideFilename: " & jnINICheckForXLSOverrideFileName, ,, 1)

        jnINICheckForXLSOverrideFileName = jnGetFilenameString(jnINICheckForXLSOverrideFileName)
        jnLogBatchDetail("XLSOverrideFilename (file only): " & jnINICheckForXLSOverrideFileName, ,, 1)
      End If
    End If

    jnINICheckForXLSOverrideFileName = jnINICheckForXLSOverrideFileName
  End Function

#Disable Warning IDE1006 ' Naming Styles
  Function jnINICheckForXLSEmailList() As String
#Enable Warning IDE1006 ' Naming Styles
    Dim strSearchFile As String = UCase(jnDefineSearchFile(""))
    jnINICheckForXLSEmailList = ""

    If (jnIsNotNull(strSearchFile, "")) Then
      ' The email list is returned uppercased and right-trimmed only; its entries are not split or
      ' checked here.
      jnINICheckForXLSEmailList = RTrim(UCase(jnGetIniBasic(strSearchFile, jnConstIniXLSMailSection, jnConstIniXLSMailEmailList, "")))
      If (jnIsNotNull(jnINICheckForXLSEmailList, "")) Then
        jnLogBatchDetail("XLSMailEmailList: " & jnINICheckForXLSEmailList, ,, 1)
      End If
    End If

    jnINICheckForXLSEmailList = jnINICheckForXLSEmailList
  End Function
End Module
