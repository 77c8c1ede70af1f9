Option Compare Text
Imports System.Runtime.InteropServices
Imports LogicNP.ShellObjects
Imports System.IO

Partial Module jnINIBatch


#Region "jnPDFMail routines"
    ''' <summary>
    ''' Purpose: read the contents of an INI file and add to the mail arraylists for subsequent use with jnPDFMail
    ''' </summary>
    ''' <param name="strEmailFile">a string containing the fully qualified name of the email file</param>
    ''' <remarks></remarks>
    Friend Sub jnSet_MailListArrays(ByRef strEmailFile As String)
        Dim strCC As String = ""
        Dim strNewEmailFile As String = ""
        Dim strMailTo As String = ""

        ' The temp copy is used only when a temp path with a directory was produced and the copy
        ' succeeded; otherwise the original path stays. strEmailFile is ByRef, so the caller sees
        ' any change.
        strNewEmailFile = jnRR_SetFilePathToTempDirectory(strIn:=strEmailFile)

        If jnStringHasLength(strInputToTest:=strNewEmailFile) = True Then

            If jnStringHasLength(strInputToTest:=jnGetDirectoryFromFileSpec(strFileSpec:=strNewEmailFile)) = True Then
                If jnFileCopy(strFromFileSpec:=strEmailFile, strToFileSpec:=strNewEmailFile) = True Then
                    strEmailFile = strNewEmailFile
                End If
            End If
        End If

        ' 7.4.2125 06-Sep-2018
        ' the email file can also be an alternate batch INI, e.g. for the census report
        If jnStringHasLength(strInputToTest:=strEmailFile) = True Then
            If jnIsCensusReportSpecifiedINIFileNameIsBeingUsed(strAlternateBatchXMLFileName:=strEmailFile) = True Then
                strEmailFile = jnGetCensusReportMailToArguments(strAlternateBatchXMLFileName:=strEmailFile)
            Else
                jnStringToArrayList(strStringIn:=strEmailFile, strDelimiters:=jn.strDelimiterArray, arrToAddTo:=jnMail.strMailArrayListTo, strDelimiterUsed:="")
            End If
        Else
            ' no email file specified

            jnStringToArrayList(strStringIn:=jnINICheckForBatchSpecificINISetting(strSection:=strINISettingsSection, strSetting:="Mail To", strAlternateBatchXMLFileName:=strEmailFile), strDelimiters:=jn.strDelimiterArray, arrToAddTo:=jnMail.strMailArrayListTo, strDelimiterUsed:="")
            ' The global value is added as one entry and is not split on jn.strDelimiterArray as
            ' batch values are.
            If jnMail.strMailArrayListTo.Count = 0 Then  ' if no "to" address defined in the batch specific INI then use what is in the global INI
                jnINIGetKeyString(strSection:=strINISettingsSection, strKey:="Mail To", strToSearch:=strMailTo)
                jnMail.strMailArrayListTo.Add(strMailTo)
            End If
        End If

        strCC = jnINICheckForBatchSpecificINISetting(strSection:=strINISettingsSection, strSetting:="Mail CC", strAlternateBatchXMLFileName:=strEmailFile)

        If jnStringHasLength(strInputToTest:=strCC) = True Then  ' 7.4.062 04-Jul-2014
            jnStringToArrayList(strStringIn:=strCC, strDelimiters:=jn.strDelimiterArray, arrToAddTo:=jnMail.strMailArrayListCC, strDelimiterUsed:="")
        Else
            jnINIGetKeyString(strSection:=strINISettingsSection, strKey:="Mail CC", strToSearch:=strCC) ' if no CC specified in the batch specific INI file then get it from the global INI file
            ' The global CC is added only when the CC list is still empty, so entries already in
            ' the list are kept.
            If jnMail.strMailArrayListCC.Count = 0 Then
                jnMail.strMailArrayListCC.Add(strCC)
            End If
        End If

        ' 7.2.51 17-JUL-2012
        strCC = jnINICheckForBatchSpecificINISetting(strSection:=strINISettingsSection, strSetting:="Mail CC Append", strAlternateBatchXMLFileName:=strEmailFile)
        ' Append adds to the CC list and Replace clears it first; whitespace-only
        ' values are skipped.
        If Trim(strCC) <> "" Then
            jnMail.strMailArrayListCC.Add(strCC)
        End If

        strCC = jnINICheckForBatchSpecificINISetting(strSection:=strINISettingsSection, strSetting:="Mail CC Replace", strAlternateBatchXMLFileName:=strEmailFile)
        If Trim(strCC) <> "" Then
            jnMail.strMailArrayListCC.Clear()
            jnMail.strMailArrayListCC.Add(strCC)
        End If

        strCC = jnINICheckForBatchSpecificINISetting(strSection:=strINISettingsSection, strSetting:="BCC", strAlternateBatchXMLFileName:=strEmailFile)
        If jnStringHasLength(strInputToTest:=strCC) = True Then  ' 7.4.974 08-SEP-2016
            jnStringToArrayList(strStringIn:=strCC, strDelimiters:=jn.strDelimiterArray, arrToAddTo:=jnMail.strMailArrayListBCC, strDelimiterUsed:="")
        Else
            jnINIGetKeyString(strSection:=strINISettingsSection, strKey:="BCC", strToSearch:=strCC) ' if no BCC specified in the batch specific INI file then get it from the global INI file
            ' The global BCC is added only when the BCC list is still empty.
            If jnMail.strMailArrayListBCC.Count = 0 Then
                jnMail.strMailArrayListBCC.Add(strCC)
            End If
        End If

        strCC = jnINICheckForBatchSpecificINISetting(strSection:=strINISettingsSection, strSetting:="BCC Append", strAlternateBatchXMLFileName:=strEmailFile)
        ' BCC Append adds to the BCC list and BCC Replace clears it first.
        If Trim(strCC) <> "" Then
            jnMail.strMailArrayListBCC.Add(strCC)
        End If

        strCC = jnINICheckForBatchSpecificINISetting(strSection:=strINISettingsSection, strSetting:="BCC Replace", strAlternateBatchXMLFileName:=strEmailFile)
        If Trim(strCC) <> "" Then
            jnMail.strMailArrayListBCC.Clear()
            jnMail.strMailArrayListBCC.Add(strCC)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Purpose: as of 9-JUN-2011 PDF reports can now be merged by batch (see the BasePDFMergeOutput variable)
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub jnSet_PDF_Merge_And_Header()

        ' Merging is switched on only when the set file name has an extension.
        If jnStringHasLength(strInputToTest:=jnGetFileExtensionFromPath(strFullFileSpec:=jnIniGetSetFileName(bSetNameOnly:=True))) = True Then
            ' 8.0.1090 07-OCT-2022
            ReportRunner.bPDFMerge = True
        Else
            ReportRunner.bPDFMerge = False
        End If

        Dim strMergeListFileSpec As String = ""

        If ReportRunner.bPDFMerge = True Then
            strMergeListFileSpec = jnRR_GetTempDirectoryFullPathMandatory()
            If (strMergeListFileSpec <> "") Then
                jnSendMessage(strMessage:=jnGetApplicationName() + " PDF merge.txt was moved to the temporary directory " + strMergeListFileSpec)
                strMergeListFileSpec = jnAddSlash(strIn:=strMergeListFileSpec)
                strMergeListFileSpec = strMergeListFileSpec + ReportRunner.strPDFMegeFileListNameAndExtension ' "PDF Merge.txt"
                ' The merge list is registered as a batch output so that the delete check can
                ' recognise it by name and keep it.
                ReportRunner.jnRRBatchOutputFilesArrayList.Add(strMergeListFileSpec)
            End If
        End If
    End Sub

    Public Sub jnSet_PDF_Trailer()

        Dim strMergeTrailerFileSpec As String = ""

        If ReportRunner.bPDFMerge = True Then
            strMergeTrailerFileSpec = jnRR_GetTempDirectoryFullPathMandatory()

            If (strMergeTrailerFileSpec <> "") Then
                strMergeTrailerFileSpec = jnAddSlash(strIn:=strMergeTrailerFileSpec)
                strMergeTrailerFileSpec = strMergeTrailerFileSpec + ReportRunner.strPDFMergeTrailerNameAndExtension  ' Delivery - PDF Merge Trailer.pdf
                ' The trailer is registered as a batch output under a fixed name, and the delete
                ' check skips it by that name.
                ReportRunner.jnRRBatchOutputFilesArrayList.Add(strMergeTrailerFileSpec)
            End If
        End If
    End Sub

    Friend Function jnSet_PDF_OutputFilename(bIsAPDFMergeBurst As Boolean) As String
        Dim strFilename As String = jnINICheckForBatchSpecificINISetting(strSection:=strINISettingsSection, strSetting:="BasePDFFileName") ' BasePDFFileName used by SQL query driven procedures

        ' BasePDFFileName wins only when no merge is running or when this call is for a burst of a
        ' merge; otherwise the merge output name is used.
        If jnStringHasLength(strInputToTest:=strFilename) = True And (Not ReportRunner.bPDFMerge = True Or bIsAPDFMergeBurst = True) Then
            Return strFilename
        End If

        ' 7.4.2125 06-Sep-2018
        strFilename = jnINICheckForBatchSpecificINISetting(strSection:=strINISettingsSection, strSetting:="BasePDFMergeOutput")

        ' Any failure while building the merge output path returns "", so callers must handle an
        ' empty name.
        Try
            If jnStringHasLength(strInputToTest:=strFilename) = False Then
                ' 8.0.714 27-SEP-2021
                Return jnPathCombine(strDirectoryIn:=jnRR_GetTempDirectoryFullPathMandatory(), strFileNameIn:=ReportRunner.strPDFMegeFileListNameAndExtension)
            End If
            Return jnPathCombine(strDirectoryIn:=jnRR_GetTempDirectoryFullPathMandatory(), strFileNameIn:=strFilename)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' mail the output file of a fully processed report when PDFMail is set
    ''' </summary>
    ''' <param name="strFileNameIn">PDF file name to attach. As of 9-JUN-2011 PDF reports can be merged by batch (see the BasePDFMergeOutput variable)</param>
    ''' <param name="bIgnoreFileNameIn">True to send the mail without an attachment</param>
    ''' <returns>the PDFMail state before the check; False once the mail has been handled</returns>
    ''' <remarks></remarks>
    Public Function jnPDFMailOutputCheck(ByVal strFileNameIn As String, ByVal bIgnoreFileNameIn As Boolean) As Boolean
        Dim strMailSubject As String
        Dim strSubjectAppend As String

        ' The result is the PDFMail state before this check, and it stays that way when the batch
        ' INI has no PDFMail value.
        jnPDFMailOutputCheck = bPDFMail

        If jnStringHasLength(strInputToTest:=jnINICheckForBatchSpecificINISetting(strSection:=strINISettingsSection, strSetting:="PDFMail")) = True Then  ' PDFMail can be specified at the batch or at the global ini level
            bPDFMail = isTrue(jnINICheckForBatchSpecificINISetting(strSection:=strINISettingsSection, strSetting:="PDFMail"))

            strMailSubject = jnINICheckForBatchSpecificINISetting(strSection:=strINISettingsSection, strSetting:="Mail Subject")
            strSubjectAppend = jnINICheckForBatchSpecificINISetting(strSection:=strINISettingsSection, strSetting:="Mail Subject Append")

            strMailSubject = jnINICheckForBatchSpecificINISetting(strSection:=strINISettingsSection, strSetting:="Mail Subject")

            If (jnStringHasLength(strInputToTest:=strMailSubject)) Then
                jnMail.strMailSubject = strMailSubject
            End If
            If (jnStringHasLength(strInputToTest:=strSubjectAppend)) Then
                jnMail.strMailSubject = jnMail.strMailSubject + strSubjectAppend
            End If

            ' An empty file name sends mail only when bIgnoreFileNameIn is True; otherwise only a
            ' message is logged.
            If (jnStringHasLength(strInputToTest:=strFileNameIn)) Or bIgnoreFileNameIn = True Then
                If bIgnoreFileNameIn = False Then jnAddAttachment(strBodyAttachPath:=strFileNameIn)
                jnSendMail()
            Else
                jnSendMessage(strMessage:="Mailout requested but the attachment file spec is " + strFileNameIn)
            End If
            ' Once PDFMail is set at batch level, the result is False whether or not a mail was
            ' sent.
            jnPDFMailOutputCheck = False
        End If
    End Function

    Public Sub jnPDFDeleteInputFilesCheck()
        ' When this setting is empty, bDeleteSourcePDFAfterMerge keeps whatever value it had
        ' before.
        If jnINICheckForBatchSpecificINISetting(strSection:=strINISettingsSection, strSetting:="PDFMergeRemoveCompositeReports") <> "" Then

            bDeleteSourcePDFAfterMerge = isTrue(jnINICheckForBatchSpecificINISetting(strSection:=strINISettingsSection, strSetting:="PDFMergeRemoveCompositeReports"))
            If bDeleteSourcePDFAfterMerge = True Then
                ' 7.4.176 18-NOV-2014
                For iCount = ReportRunner.jnRRBatchOutputFilesArrayList.Count - 1 To 0 Step -1
                    ' Keeps the final all-in-one PDF, the merge list and the trailer, matched by
                    ' file name; under Option Compare Text these comparisons ignore case.
                    If Trim(ReportRunner.jnRRBatchOutputFilesArrayList.Item(iCount).ToString) <> Trim(jn.jnRRFinalAllInOnePDF) And _
                        Trim(jnGetFileNameFromPath(strIn:=ReportRunner.jnRRBatchOutputFilesArrayList.Item(iCount).ToString)) <> Trim(ReportRunner.strPDFMegeFileListNameAndExtension) And _
                        Trim(jnGetFileNameFromPath(strIn:=ReportRunner.jnRRBatchOutputFilesArrayList.Item(iCount).ToString)) <> Trim(ReportRunner.strPDFMergeTrailerNameAndExtension) Then
                        ' 7.4.1125 06-JUN-2017
                        ' 7.4.2526 01-SEP-2020
                        jnSendMessage(strMessage:="Removing a potentially sensitive document from the system: " + ReportRunner.jnRRBatchOutputFilesArrayList.Item(iCount))
                        Call jnFileDelete(strFileSpec:=ReportRunner.jnRRBatchOutputFilesArrayList.Item(iCount))
                    End If
                Next
            End If
        End If
    End Sub

    Public Function jnINICheckForBatchSpecificINISetting(strSection As String, strSetting As String, Optional strAlternateBatchXMLFileName As String = "") As String
        Dim strINI As String = ""
        Dim strSearchResult As String = ""

        ' With no file name part in strAlternateBatchXMLFileName, the setting is read from the
        ' current batch INI.
        If jnStringHasLength(strInputToTest:=jnGetJustFileNameAndTypeFromFullPath(strFullFileSpec:=strAlternateBatchXMLFileName)) = False Then
            strINI = jnIniGetSetFileName(bSetNameOnly:=False)
        Else
            strINI = jnIniGetSetFileName(bSetNameOnly:=False, strNameOnly:=strAlternateBatchXMLFileName)
        End If

        jnINICheckForBatchSpecificINISetting = ""

        If jnStringHasLength(strInputToTest:=strINI) = True Then
            strSearchResult = jnINIGetKeyString(strSection:=strSection, strKey:=strSetting, strFileToSearch:=strINI)
            If strSearchResult <> "" And strSearchResult <> jn.strNull Then
                ' Every value read through here is filtered first, so a new setting that needs
                ' characters outside this allowed set will have them stripped.
                Return jnStripToAlphaNumeric(strIn:=strSearchResult, bAddSpecial:=True, strAdditionalCharsAllowed:="-- ,@TLS") ' removal of TLS from port 465 was causing logon errors
            End If
        End If
        ' A missing or empty setting comes back as jn.strNull, not as "", so callers that test for
        ' "" or use Trim(...) <> "" treat it as present unless jn.strNull is empty.
        jnINICheckForBatchSpecificINISetting = jn.strNull
        Return jnINICheckForBatchSpecificINISetting
    End Function

End Module
