' Merges an ordered list of PDF files into one output file with the QuickPDF library, optionally
' password-encrypts it, and then adds a form script or re-encrypts it. The work goes through two
' temp files: one holds the growing result, and the other receives each library output before it
' is copied back, so the holder always has the current merged state. blnAns carries success
' through the steps, and a failure skips the steps that follow. The Finally block removes both
' temp files, and the post-processing runs only after the output file exists. Text comparison
' makes the edition checks case-insensitive.
Option Compare Text

Partial Module jnQuickPDF

    Public Function jnQuickPDF_MergeFileList(pArrayFileList As ArrayList, strOutputFileName As String, strPassword As String, strPermissions As String, strPDFFormFieldsScriptFileName As String) As Boolean
        DebugHelp.WriteLine()

        ' An empty list counts as success, and no output file is written.
        If pArrayFileList.Count = 0 Then
            Return VERIFIED_AND_OK
        End If

        Dim blnAns As Boolean = VERIFIED_AND_OK

        Dim pQuickPDF As DebenuPDFLibraryDLL1811.PDFLibrary = jnQuickPDF_Init(strQuickPDF_DLL_Location)
        Dim j As Integer = 0

        Dim strTempFile_fileholder As String = modUtilities.GetTempFileName()
        Dim strTempFileVerify As String = modUtilities.GetTempFileName()

        Try

        ' The library returns 1 on success, and each library call here is checked against 1.
        If pQuickPDF.UnlockKey(strQuickPDFUnlockKey) = 1 Then
            'Copy the first file into the temp file that holds the merged result
            If Not Copy_File(CStr(pArrayFileList.Item(0)), strTempFile_fileholder, True) Then
                AppendTextToLog("Failed - Could not copy the first PDF file " & CStr(pArrayFileList.Item(0)) & " to " & strTempFile_fileholder)
                blnAns = VERIFIED_AND_FAILED
            Else
                AppendTextToLog("Copied the first PDF file " & CStr(pArrayFileList.Item(0)) & " to " & strTempFile_fileholder)
                ' Clears the second temp path so the first merge writes its result there with
                ' nothing already in place.
                If Not Delete_File(strTempFileVerify) Then
                    AppendTextToLog("Failed - Could not delete the temp file " & strTempFileVerify)
                    blnAns = VERIFIED_AND_FAILED
                Else
                    'Now merge the remaining files one by one into the file holder
                    For j = 1 To pArrayFileList.Count - 1
                        AppendTextToLog("Merging " & strTempFile_fileholder & " and " & CStr(pArrayFileList.Item(j)) & " to " & strTempFileVerify)
                        If pQuickPDF.MergeFiles(strTempFile_fileholder, CStr(pArrayFileList.Item(j)), strTempFileVerify) <> 1 Then
                            AppendTextToLog("Failed - QuickPDF could not merge " & strTempFile_fileholder & " and " & CStr(pArrayFileList.Item(j)) & " to " & strTempFileVerify)
                            blnAns = VERIFIED_AND_FAILED
                            Exit For
                        End If
                        If Not Copy_File(strTempFileVerify, strTempFile_fileholder, True) Then
                            AppendTextToLog("Failed - Could not copy the merged file " & strTempFileVerify & " back to " & strTempFile_fileholder)
                            blnAns = VERIFIED_AND_FAILED
                            Exit For
                        End If
                        If Not Delete_File(strTempFileVerify) Then
                            AppendTextToLog("Failed - Could not delete the merge temp file " & strTempFileVerify)
                            blnAns = VERIFIED_AND_FAILED
                            Exit For
                        End If
                    Next

                    ' Goes on only if blnAns is still True after the loop, so a partial merge is
                    ' never encrypted or written out.
                    If blnAns Then
                        If Len(Trim(strPassword)) > 0 Then
                            ' Reads one character of strPermissions at a 1-based position. With a
                            ' position of 3 and "10110011", Mid gives "110011", Left gives "1" and
                            ' CInt gives 1. If the string is too short or holds a non-digit there,
                            ' CInt throws, and control leaves through the Finally block with
                            ' nothing logged.
                            Dim intPrintDocument_Permission As Integer = CInt(Left(Mid(strPermissions, PRINT_THE_DOCUMENT_DOT_POSITION), 1))
                            ' Enterprise editions allow printing whatever strPermissions says, and
                            ' the same override applies to degraded printing below.
                            If GetLicense.gBatchLicenseEdition.ToString = "enterprise" Then
                                intPrintDocument_Permission = PERMISSIONS_YES_ALLOW_PRINTING_PDF
                            End If
                            Dim intCopyOrExtract_Permission As Integer = CInt(Left(Mid(strPermissions, COPY_OR_EXTRACT_DOT_POSITION), 1))
                            Dim intAllowModify_Permission As Integer = CInt(Left(Mid(strPermissions, ALLOW_MODIFY_DOT_POSITION), 1))
                            Dim intAnnotateForms_Permission As Integer = CInt(Left(Mid(strPermissions, ANNOTATE_FORMS_DOT_POSITION), 1))
                            Dim intFillInForms_Permission As Integer = CInt(Left(Mid(strPermissions, FILL_IN_FORMS_DOT_POSITION), 1))
                            Dim intAllowScreenReader_Permission As Integer = CInt(Left(Mid(strPermissions, ALLOW_SCREEN_READER_DOT_POSITION), 1))
                            Dim intAssembleDocument_Permission As Integer = CInt(Left(Mid(strPermissions, ASSEMBLE_DOCUMENT_DOT_POSITION), 1))
                            Dim intAllowDegradedPrinting_Permission As Integer = CInt(Left(Mid(strPermissions, ALLOW_DEGRADED_PRINTING_DOT_POSITION), 1))
                            If GetLicense.gBatchLicenseEdition.ToString = "enterprise" Then
                                intAllowDegradedPrinting_Permission = PERMISSIONS_YES_ALLOW_PRINTING_PDF
                            End If

                            Dim intEncryptionStrength As Integer = 1

                            AppendTextToLog("Encrypting the merged PDF.")
                            ' The owner password is a new GUID on each call and is not stored, so
                            ' only strPassword is known afterwards. The encrypted copy goes to the
                            ' verify path and is copied back, so the holder stays the single
                            ' current result.
                            If pQuickPDF.EncryptFile(strTempFile_fileholder, strTempFileVerify, Guid.NewGuid().ToString(), strPassword, intEncryptionStrength,
                                                     pQuickPDF.EncodePermissions(intPrintDocument_Permission, intCopyOrExtract_Permission, intAllowModify_Permission, intAnnotateForms_Permission,
                                                                                 intFillInForms_Permission, intAllowScreenReader_Permission, intAssembleDocument_Permission, intAllowDegradedPrinting_Permission)) <> 1 Then
                                AppendTextToLog("Failed - QuickPDF could not encrypt the merged PDF.")
                                blnAns = VERIFIED_AND_FAILED
                            ElseIf Not Copy_File(strTempFileVerify, strTempFile_fileholder, True) Then
                                AppendTextToLog("Failed - Could not copy the encrypted file " & strTempFileVerify & " back to " & strTempFile_fileholder)
                                blnAns = VERIFIED_AND_FAILED
                            ElseIf Not Delete_File(strTempFileVerify) Then
                                ' A leftover encryption temp file is only logged, not treated as a
                                ' failure, and the Finally block deletes it again.
                                AppendTextToLog("Could not delete the encryption temp file " & strTempFileVerify)
                            End If
                        End If

                        If blnAns Then
                            'Copy the final merged result to the output file
                            AppendTextToLog("Copying the merged PDF " & strTempFile_fileholder & " to " & strOutputFileName)
                            ' Overwrites any existing file at the output path.
                            If Not Copy_File(strTempFile_fileholder, strOutputFileName, True) Then
                                AppendTextToLog("Failed - Could not copy the merged PDF " & strTempFile_fileholder & " to " & strOutputFileName)
                                blnAns = VERIFIED_AND_FAILED
                            Else
                                'Done, now Clean up the TEMPFILE file created earlier
                                Delete_File(strTempFile_fileholder)
                            End If
                        End If
                    End If
                End If
            End If
        Else
            blnAns = VERIFIED_AND_FAILED
            AppendTextToLog("Failed to Unlock QuickPDF.")
        End If
        Finally
            ' Runs on success, failure or exception, so neither temp file outlives the call.
            Delete_File(strTempFile_fileholder)
            Delete_File(strTempFileVerify)
        End Try

        pQuickPDF = Nothing

        'Now "DecodeFormFields" which wasn't done before the MERGE, (Performed BEFORE zipped or SPLIT to multiple recipients).
        If blnAns Then
            ' Works on the finished output file. A blank script name skips the script step, and
            ' because of the ElseIf, the re-encryption below runs only when the script step was
            ' skipped or succeeded.
            If strPDFFormFieldsScriptFileName <> "" AndAlso Not AddPDFAcroformScript(strOutputFileName, strPassword, strPDFFormFieldsScriptFileName) Then
                AppendTextToLog("Failed - QuickPDF could not add Pdf.Javascript to PDF in Smart Keyword Application programming.")
                blnAns = VERIFIED_AND_FAILED
            ElseIf Get_BatchLicenseEdition() = "enterprisedeveloper" Then
                ' Re-encrypts the output file with strPassword after any script has been added, so
                ' the script is part of the encrypted file.
                If Not PdfEncryption.SetRCEncryption128Bit(strOutputFileName, strPassword) Then
                    AppendTextToLog("Failed - QuickPDF tried to re-encrypt the merged pdf.")
                    blnAns = VERIFIED_AND_FAILED
                End If
            End If
        End If

        Return blnAns

    End Function


End Module
