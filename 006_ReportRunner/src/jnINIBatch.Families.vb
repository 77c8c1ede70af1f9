' The helper families the batch settings' files (jnINIBatch.vb, .4 - .10) are written against. They all read the same
' places: the running batch's own settings (<batch>.ini beside the batch file, read as "key=value" lines by jnIniChk
' / jnGetIniString), and the program's settings file (str_JNRR_INI_Path, sections as the callers name them). Each
' family keeps the names its file calls; they are private to module jnINIBatch, the only place that calls them.
Imports System.IO
Imports System.Text.RegularExpressions

Partial Module jnINIBatch

#Region "Shared by the families"

    ''' <summary>The program's settings file.</summary>
    Private ReadOnly Property jnProgramIni As String
        Get
            Return ReportRunner.str_JNRR_INI_Path
        End Get
    End Property

    ''' <summary>A key of a section of an INI file; the default when the file or key is missing.</summary>
    Private Function jnReadIni(ByVal strFile As String, ByVal strSection As String, ByVal strKey As String, ByVal strDefault As String) As String
        ' An empty file name or a file that is not there returns the caller's default before
        ' IniFileAccess is reached, so an unset or deleted settings file reads like a missing key.
        ' For example, jnReadIni("", "Batch", "FileDTStamp", "x") gives "x".
        If strFile = "" OrElse Not File.Exists(strFile) Then Return strDefault
        Return IniFileAccess.ReadValue(strFile, strSection, strKey, strDefault)
    End Function

    ''' <summary>
    ''' Unlike jnReadIni, there is no existence check here. Only an empty file name is skipped, so a
    ''' write to a named file that is not there is still handed to
    ''' ReportRunner.WritePrivateProfileValue.
    ''' </summary>
    Private Sub jnWriteIni(ByVal strFile As String, ByVal strSection As String, ByVal strKey As String, ByVal strValue As String)
        If strFile = "" Then Exit Sub
        ReportRunner.WritePrivateProfileValue(strFile, strSection, strKey, strValue)
    End Sub

    ''' <summary>
    ''' Every logging and message helper in these families ends here. The Boolean from
    ''' ReportRunner.jnJNRRLogFileUpdate comes back unchanged.
    ''' </summary>
    Private Function jnLogLine(ByVal strMessage As String) As Boolean
        Return ReportRunner.jnJNRRLogFileUpdate(strMessage)
    End Function

#End Region

#Region "jnINIBatch.vb: the batch's INI and mail header/footer files"

    ''' <summary>
    ''' The name suffixes of the batch's settings, mail header and mail footer files. The settings
    ''' one is empty, so it adds nothing to the batch's name.
    ''' </summary>
    Private Const C_INI_DEFAULT_FILE_APPEND As String = ""
    Private Const C_MH_DEFAULT_FILE_APPEND As String = "_MH"
    Private Const C_MF_DEFAULT_FILE_APPEND As String = "_MF"
    ''' <summary>
    ''' Some of these key names contain spaces, so a settings file must spell them with the same
    ''' spaces for the key to be found.
    ''' </summary>
    Private Const C_INI_SETTINGS_SECTION As String = "Settings"
    Private Const C_INI_MAIL_SUBJECT As String = "Mail Subject"
    Private Const C_INI_MAIL_FROM_NAME As String = "Mail From Name"
    Private Const C_INI_MAIL_PRIORITY As String = "Mail Priority"
    Private Const C_INI_MAIL_FROM_ADDR As String = "Mail From Address"
    Private Const C_INI_MAIL_REPLY_TO_ADDR As String = "Mail Reply To"
    Private Const C_INI_PRINTER_PAPER_SOURCE As String = "Printer Paper Source"
    Private Const C_INI_PRINTER_PAPER_SOURCE_CODE As String = "Printer Paper Source Code"
    Private Const C_INI_PRINTER_PAPER_ORIENTATION As String = "Printer Paper Orientation"
    Private Const C_INI_NEWSLETTER_FORMAT As String = "Newsletter Format"
    Private Const C_EMAIL_PRIORITY As String = "Normal"
    ''' <summary>
    ''' These are the markers jnParentheticalClipper takes. With "(" and ")" it clips out the first
    ''' parenthesised part of a text.
    ''' </summary>
    Private Const C_PAREN_START As String = "("
    Private Const C_PAREN_END As String = ")"
    Private Const C_EXCEPTION_REPORT_CONTEXT_MARKER As String = "Exception Report"

    ''' <summary>The title of what runs now (the running batch's name).</summary>
    Private ReadOnly Property gCurrentContextTitle As String
        Get
            ' The title is the batch file name without its folder or extension. For example,
            ' "C:\Jobs\Daily.bat" gives "Daily", and an empty running batch name gives "".
            Return Path.GetFileNameWithoutExtension(ReportRunner.jnRunningBatchFileName)
        End Get
    End Property

    Private Sub BLOG(ByVal strMessage As String)
        jnLogLine(strMessage)
    End Sub

    Private Function jnGetDefaultFromAddr() As String
        ' This is the SMTP section's From key of the program's settings with every "~" removed.
        ' The Replace needs jnGetJNRRSetting to return a string, not Nothing.
        Return ReportRunner.jnGetJNRRSetting("SMTP", "From").Replace("~", "")
    End Function

    Private NotInheritable Class cIO
        Friend Shared Function jnIOPath(ByVal strFile As String) As String
            Dim strFolder As String = Path.GetDirectoryName(strFile)
            ' The result is the folder with a trailing separator, so it can be put straight in
            ' front of a file name. "C:\Out\a.pdf" gives "C:\Out\", while a bare "a.pdf" or a root
            ' such as "C:\" gives "".
            Return If(String.IsNullOrEmpty(strFolder), "", strFolder & Path.DirectorySeparatorChar)
        End Function
        Friend Shared Function jnIOFileNameGetWOExt(ByVal strFile As String) As String
            Return Path.GetFileNameWithoutExtension(strFile)
        End Function
        Friend Shared Function jnIOFileExists(ByVal strFile As String) As Boolean
            Return File.Exists(strFile)
        End Function
    End Class

    Private NotInheritable Class cJNS
        Friend Shared Function jnLen(ByVal strText As String) As Integer
            ' VB's Len counts Nothing as 0, so a missing text has length 0 instead of throwing.
            Return Len(strText)
        End Function
        ''' <summary>The text without the given character.</summary>
        Friend Shared Function jnStringGet(ByVal strText As String, ByVal strChar As String) As String
            ' Nothing becomes "" first. strChar is removed as one whole sequence, not character by
            ' character, and it must not be empty, because String.Replace rejects an empty search
            ' text.
            Return If(strText, "").Replace(strChar, "")
        End Function
        Friend Shared Function jnLCase(ByVal strText As String) As String
            Return LCase(strText)
        End Function
        ''' <summary>The text without the given characters (without blanks when none are given), trimmed.</summary>
        Friend Shared Function jnStringStrip(ByVal strText As String, ByVal strChars As String) As String
            Dim strResult As String = If(strText, "")
            ' Each character of strChars is removed on its own. An empty or Nothing strChars means
            ' a space only, so jnStringStrip(" a b ", "") gives "ab".
            For Each c As Char In If(strChars = "", " ", strChars)
                strResult = strResult.Replace(c, "")
            Next
            ' The Trim runs after the removal, so it still clears tabs and line breaks at the ends
            ' that the removal left behind.
            Return strResult.Trim()
        End Function
        ''' <summary>The text between the first strStart and the following strEnd ("" when there is none); with
        ''' bKeepMarkers the markers stay.</summary>
        Friend Shared Function jnParentheticalClipper(ByVal strText As String, ByVal strStart As String, ByVal strEnd As String, ByVal bKeepMarkers As Boolean) As String
            ' Markers are matched ignoring case. A Nothing text with a non-empty start marker
            ' finds nothing and gives "".
            Dim intStart As Integer = If(strText, "").IndexOf(strStart, StringComparison.OrdinalIgnoreCase)
            If intStart < 0 Then Return ""
            ' The search for the end marker starts after the start marker, so one character cannot
            ' serve as both. In "Sales (East) Q1" the start is at 6 and the end at 11. Nesting is
            ' not tracked, so "a (b (c) d)" clips "b (c".
            Dim intEnd As Integer = strText.IndexOf(strEnd, intStart + strStart.Length, StringComparison.OrdinalIgnoreCase)
            If intEnd < 0 Then Return ""
            ' With markers kept, the length is 11 + 1 - 6 = 6, which gives "(East)".
            If bKeepMarkers Then Return strText.Substring(intStart, intEnd + strEnd.Length - intStart)
            ' Without markers, the text starts at 7 with length 11 - 6 - 1 = 4, which gives
            ' "East".
            Return strText.Substring(intStart + strStart.Length, intEnd - intStart - strStart.Length)
        End Function
    End Class

    Private NotInheritable Class cIniHelper
        Friend Shared Function jnIniLoadValue(ByVal strFile As String, ByVal strSection As String, ByVal strKey As String, ByVal strDefault As String) As String
            ' This goes through jnReadIni, so a missing or unnamed file yields strDefault.
            Return jnReadIni(strFile, strSection, strKey, strDefault)
        End Function
    End Class

    Private NotInheritable Class cADHelper
        ''' <summary>The sender name when the batch sets none: the user's name.</summary>
        Friend Shared Function jnADGetDefaultFromName() As String
            ' This is the name of the account the process runs under, not a directory lookup.
            Return Environment.UserName
        End Function
        ''' <summary>The sender address when the batch sets none: none known here.</summary>
        Friend Shared Function jnADGetDefaultFromAddress() As String
            ' Always "" here. The SMTP From value of jnGetDefaultFromAddr is a separate source.
            Return ""
        End Function
    End Class

#End Region

#Region "jnINIBatch.PdfAndNumbering.vb: the PDF settings file and the date-stamp back-up folders"

    ''' <summary>
    ''' "PDF.ini" is a bare file name. Unless it is joined to a folder first (for instance with
    ''' jnBackSlash), the File.Exists check in jnReadIni resolves it against the process's current
    ''' folder.
    ''' </summary>
    Private Const cConf_PDFINI_File As String = "PDF.ini"
    Private Const cConf_INIPDF_Section As String = "PDF"
    Private Const cConf_PDF_PDFTrailer_Key As String = "PDFTrailer"
    Private Const cConf_PDF_PDFOverride_Key As String = "PDFOverride"
    Private Const cConf_PDF_Email_To_Key As String = "EmailTo"
    Private Const cConf_PDF_Email_Body_Key As String = "EmailBody"
    Private Const cConf_Purpose_EmailSubject As String = "EmailSubject"
    Private Const cConf_PDF_Linearize_Key As String = "Linearize"
    Private Const cConf_PDF_Optimize_Key As String = "Optimize"
    Private Const cConf_PDF_Bookmarks_Key As String = "Bookmarks"
    ''' <summary>
    ''' cConf_Yes and cYES_s differ only in case. Which one matches depends on how the caller
    ''' compares.
    ''' </summary>
    Private Const cConf_Yes As String = "Yes"
    Private Const cConf_No As String = "No"
    Private Const cYES_s As String = "YES"
    Private Const cConf_Root As String = "Root"
    Private Const cConf_INIBatch_Section As String = "Batch"
    Private Const cConf_BatchBackPath_Key As String = "BatchBackPath"
    Private Const cConf_BatchMailBackPath_Key As String = "BatchMailBackPath"
    Private Const cConf_BatchFTPBackPath_Key As String = "BatchFTPBackPath"
    Private Const cConf_BatchMailBackSpecKey As String = "BatchMailBackSpec"
    Private Const cConf_BatchFTPBackSpecKey As String = "BatchFTPBackSpec"
    Private Const cConf_INISection_Startup As String = "Startup"
    Private Const cConf_User1_Key As String = "User1"
    Private Const cConf_User2_Key As String = "User2"
    Private Const cPurge As String = "Purge"

    ''' <summary>The folder of the running batch (else the program's folder).</summary>
    Private Function jnGet_CurrentDirectory() As String
        Dim strBatch As String = ReportRunner.jnRunningBatchFileName
        ' GetFullPath resolves a relative batch name against the process's working folder before
        ' the folder is taken. "Daily.bat" run from "C:\Jobs" gives "C:\Jobs", with no trailing
        ' separator.
        If strBatch <> "" Then Return Path.GetDirectoryName(Path.GetFullPath(strBatch))
        ' With no running batch, the program's own folder is used.
        Return My.Application.gAppFolder
    End Function

    Private Function jnBackSlash() As String
        ' The separator Char widens to a one-character String, which is "\" on Windows.
        Return Path.DirectorySeparatorChar
    End Function

    Private Function jnBackSlash(ByVal strFolder As String) As String
        ' The separator is added only when missing, so calling this twice changes nothing. ""
        ' stays "" instead of becoming a root, and "C:\Out" gives "C:\Out\".
        If strFolder = "" OrElse strFolder.EndsWith(Path.DirectorySeparatorChar) Then Return strFolder
        Return strFolder & Path.DirectorySeparatorChar
    End Function

    ''' <summary>The intField-th (from 1) part of strText split at strDelimiter; "" past the last.</summary>
    Private Function jnSplit(ByVal strText As String, ByVal strDelimiter As String, ByVal intField As Integer) As String
        ' VB's Split returns the whole text as one part when the delimiter is empty. A Nothing
        ' text is split as "".
        Dim parts As String() = Split(If(strText, ""), strDelimiter)
        ' Fields count from 1. For a "format~days" stamp such as "X~30", field 1 is "X", field 2
        ' is "30", and field 0 or 3 gives "".
        Return If(intField >= 1 AndAlso intField <= parts.Length, parts(intField - 1), "")
    End Function

    Private Function jnGet_PrefsFromINI(ByVal strFile As String, ByVal strSection As String, ByVal strKey As String, Optional ByVal strDefault As String = "") As String
        Return jnReadIni(strFile, strSection, strKey, strDefault)
    End Function

    Private Function jnGet_INIFile() As String
        ' This is the program's settings file, never the batch's own settings.
        Return jnProgramIni
    End Function

    Private Function jnNotNullString(ByVal strText As String) As String
        Return If(strText, "")
    End Function

    Private Function jnPurgeWhiteSpace(ByVal strText As String) As String
        ' \s matches spaces, tabs, line breaks and other Unicode white space anywhere in the text,
        ' not only at the ends. "a b<tab>c" gives "abc".
        Return Regex.Replace(If(strText, ""), "\s", "")
    End Function

    ' The date stamps of the file, mail and FTP outputs: "format~days" in the program's settings (days: how long the
    ' back-ups are kept).
    Private Function jnGet_FileDTStamp() As String
        ' Each of the three stamps reads the Batch section of the program's settings and gives ""
        ' when the key or the file is missing. jnSplit(stamp, "~", 1) and jnSplit(stamp, "~", 2)
        ' take the format and the days apart.
        Return jnReadIni(jnProgramIni, cConf_INIBatch_Section, "FileDTStamp", "")
    End Function

    Private Function jnGet_MailDTStamp() As String
        Return jnReadIni(jnProgramIni, cConf_INIBatch_Section, "MailDTStamp", "")
    End Function

    Private Function jnGet_FTPDTStamp() As String
        Return jnReadIni(jnProgramIni, cConf_INIBatch_Section, "FTPDTStamp", "")
    End Function

    ''' <summary>Deletes the files of the folder and its subfolders older than strDays days.</summary>
    Private Sub jnDeleteFilesRecursive(ByVal strFolder As String, ByVal strMode As String, ByVal strDays As String)
        ' Days that are not numeric, including "", or a folder that is not there end the call with
        ' nothing deleted.
        If Not IsNumeric(strDays) OrElse Not Directory.Exists(strFolder) Then Exit Sub
        ' CDbl allows fractions, so "1.5" means 36 hours. With "0" the limit is now, so every file
        ' last written before this moment qualifies.
        Dim dtLimit As Date = Date.Now.AddDays(-CDbl(strDays))
        ' AllDirectories includes files in subfolders. The folders themselves stay, even when
        ' emptied. The full list is built before any deletion, and a delete that fails throws out
        ' of the loop, leaving the remaining files.
        For Each strFile As String In Directory.GetFiles(strFolder, "*", SearchOption.AllDirectories)
            ' The test uses the last write time, not the creation time.
            If File.GetLastWriteTime(strFile) < dtLimit Then File.Delete(strFile)
        Next
    End Sub

#End Region

#Region "jnINIBatch.PdfMail.vb: the mail lists and the PDF merge of the batch's settings"

    Private Const strINISettingsSection As String = "Settings"
    ''' <summary>
    ''' These module-level flags are shared by all callers and keep their values between calls for
    ''' the life of the process.
    ''' </summary>
    Private bPDFMail As Boolean = False
    Private bDeleteSourcePDFAfterMerge As Boolean = False

    Private Function jnStringHasLength(ByVal strInputToTest As String) As Boolean
        ' Nothing, "" and text of blanks only all count as having no length.
        Return Len(Trim(strInputToTest)) > 0
    End Function

    Private Function isTrue(ByVal strValue As String) As Boolean
        ' What counts as true text is decided entirely by jnFunctionsMisc.jnTextToBoolean.
        Return jnFunctionsMisc.jnTextToBoolean(strValue)
    End Function

    ''' <summary>The program's temporary folder (made when missing).</summary>
    Private Function jnRR_GetTempDirectoryFullPathMandatory() As String
        Dim strFolder As String = My.Application.gTempFolderUnique
        ' A blank unique folder falls back to the system's temporary path.
        If strFolder = "" Then strFolder = Path.GetTempPath()
        ' CreateDirectory leaves an existing folder as it is, so this can run on every call.
        Directory.CreateDirectory(strFolder)
        Return strFolder
    End Function

    ''' <summary>The same file name in the temporary folder ("" for no file).</summary>
    Private Function jnRR_SetFilePathToTempDirectory(ByVal strIn As String) As String
        ' Only the path is worked out here; nothing is copied, and jnFileCopy does that. A blank
        ' or missing source gives "", which the caller can test.
        If Not jnStringHasLength(strIn) OrElse Not File.Exists(strIn) Then Return ""
        ' "C:\In\r.pdf" becomes "<temp folder>\r.pdf". A file of the same name already there is
        ' not looked at.
        Return Path.Combine(jnRR_GetTempDirectoryFullPathMandatory(), Path.GetFileName(strIn))
    End Function

    Private Function jnGetDirectoryFromFileSpec(ByVal strFileSpec As String) As String
        If Not jnStringHasLength(strFileSpec) Then Return ""
        ' GetDirectoryName gives Nothing for a root such as "C:\", and that becomes "".
        ' "C:\a\b.pdf" gives "C:\a".
        Return If(Path.GetDirectoryName(strFileSpec), "")
    End Function

    Private Function jnFileCopy(ByVal strFromFileSpec As String, ByVal strToFileSpec As String) As Boolean
        Try
            ' The third argument overwrites an existing target. Any failure (missing source,
            ' locked target, no access) is logged with the source name and returned as False
            ' instead of being thrown.
            File.Copy(strFromFileSpec, strToFileSpec, True)
            Return True
        Catch ex As Exception
            jnLogLine("Copy " & strFromFileSpec & ": " & ex.Message)
            Return False
        End Try
    End Function

    Private Function jnFileDelete(ByVal strFileSpec As String) As Boolean
        Return jnDeleteFile(strFileSpec)
    End Function

    ''' <summary>A census report names its mail list file in its own settings: no such report here.</summary>
    Private Function jnIsCensusReportSpecifiedINIFileNameIsBeingUsed(ByVal strAlternateBatchXMLFileName As String) As Boolean
        ' Always False, whatever name is passed.
        Return False
    End Function

    Private Function jnGetCensusReportMailToArguments(ByVal strAlternateBatchXMLFileName As String) As String
        ' The name passed in comes back unchanged as the arguments.
        Return strAlternateBatchXMLFileName
    End Function

    ''' <summary>Adds the parts of strStringIn split at any of the delimiters to the list; gives the delimiter met.</summary>
    Private Sub jnStringToArrayList(ByVal strStringIn As String, ByVal strDelimiters As String(), ByVal arrToAddTo As ArrayList, ByRef strDelimiterUsed As String)
        If Not jnStringHasLength(strStringIn) Then Exit Sub
        ' The delimiter reported is the first one in array order that occurs anywhere in the text,
        ' not the first by position. "a;b,c" with {",", ";"} reports ",". When none occurs,
        ' strDelimiterUsed keeps the caller's value.
        For Each strDelimiter As String In strDelimiters
            If strStringIn.Contains(strDelimiter) Then strDelimiterUsed = strDelimiter : Exit For
        Next
        ' The text is split at every delimiter, and the list is appended to, not cleared.
        ' Duplicates are kept, and " a ; ;b" split at ";" adds "a" and "b": RemoveEmptyEntries
        ' keeps " ", but the Trim test drops it.
        For Each strPart As String In strStringIn.Split(strDelimiters, StringSplitOptions.RemoveEmptyEntries)
            If strPart.Trim() <> "" Then arrToAddTo.Add(strPart.Trim())
        Next
    End Sub

    ''' <summary>A key of the settings file strFileToSearch (the program's when none); the value also comes back in
    ''' strToSearch.</summary>
    Private Function jnINIGetKeyString(ByVal strSection As String, ByVal strKey As String, Optional ByVal strFileToSearch As String = "", Optional ByRef strToSearch As String = "") As String
        ' A named file that is missing is replaced by the program's settings, so the value may
        ' come from a different file than the one asked for.
        Dim strFile As String = If(strFileToSearch <> "" AndAlso File.Exists(strFileToSearch), strFileToSearch, jnProgramIni)
        Dim strValue As String = jnReadIni(strFile, strSection, strKey, "")
        ' strToSearch is changed only when a value is found, so a missing key leaves the caller's
        ' earlier text there while the result is "".
        If strValue <> "" Then strToSearch = strValue
        Return strValue
    End Function

    ''' <summary>The batch's settings file (or that of the batch strNameOnly); with bSetNameOnly its name only.</summary>
    Private Function jnIniGetSetFileName(ByVal bSetNameOnly As Boolean, Optional ByVal strNameOnly As String = "") As String
        Dim strBatch As String = If(strNameOnly <> "", strNameOnly, ReportRunner.jnRunningBatchFileName)
        If strBatch = "" Then Return ""
        ' ChangeExtension replaces the batch's extension, so "C:\Jobs\Daily.bat" gives
        ' "C:\Jobs\Daily.ini", or just "Daily.ini" with bSetNameOnly.
        Dim strIni As String = Path.ChangeExtension(strBatch, ".ini")
        ' A batch without its own settings file gives "", which jnDefineSearchFile treats as "use
        ' the program's settings".
        If Not File.Exists(strIni) Then Return ""
        Return If(bSetNameOnly, Path.GetFileName(strIni), strIni)
    End Function

    Private Function jnGetFileExtensionFromPath(ByVal strFullFileSpec As String) As String
        ' The extension loses its dot and keeps its case, so "r.PDF" gives "PDF" and a name with
        ' no extension gives "". The jnConstExt constants below keep the dot.
        Return Path.GetExtension(If(strFullFileSpec, "")).TrimStart("."c)
    End Function

    Private Function jnGetApplicationName() As String
        ' This is the WinForms Application's product name, which comes from the assembly's product
        ' attribute.
        Return Application.ProductName
    End Function

    Private Sub jnSendMessage(ByVal strMessage As String)
        ' The message goes to the log only; nothing is shown on screen.
        jnLogLine(strMessage)
    End Sub

    Private Function jnAddSlash(ByVal strIn As String) As String
        Return jnBackSlash(strIn)
    End Function

    Private Function jnPathCombine(ByVal strDirectoryIn As String, ByVal strFileNameIn As String) As String
        ' Path.Combine lets a rooted file name win, so ("C:\a", "D:\b.txt") gives "D:\b.txt".
        Return Path.Combine(If(strDirectoryIn, ""), If(strFileNameIn, ""))
    End Function

    Private Sub jnAddAttachment(ByVal strBodyAttachPath As String)
        ' The path is appended to the list shared by jnMail. Blank paths are skipped, but
        ' existence and duplicates are not checked.
        If jnStringHasLength(strBodyAttachPath) Then jnMail.strMailArrayListFileAttachments.Add(strBodyAttachPath)
    End Sub

    Private Function jnGetFileNameFromPath(ByVal strIn As String) As String
        Return Path.GetFileName(If(strIn, ""))
    End Function

    Private Function jnGetJustFileNameAndTypeFromFullPath(ByVal strFullFileSpec As String) As String
        ' This gives the same result as jnGetFileNameFromPath: the name with its extension.
        Return Path.GetFileName(If(strFullFileSpec, ""))
    End Function

    ''' <summary>The letters and digits of strIn (with bAddSpecial also . _ \ / : and the extra characters).</summary>
    Private Function jnStripToAlphaNumeric(ByVal strIn As String, ByVal bAddSpecial As Boolean, ByVal strAdditionalCharsAllowed As String) As String
        Dim sb As New System.Text.StringBuilder()
        For Each c As Char In If(strIn, "")
            ' Char.IsLetterOrDigit also accepts non-Latin letters and digits. With bAddSpecial,
            ' "Q1 Sales-2.pdf" and extra "-" gives "Q1Sales-2.pdf"; without it, the result is
            ' "Q1Sales2pdf". The extra characters count only when bAddSpecial is True.
            If Char.IsLetterOrDigit(c) OrElse (bAddSpecial AndAlso ("._\/:" & strAdditionalCharsAllowed).Contains(c)) Then sb.Append(c)
        Next
        Return sb.ToString()
    End Function

#End Region

#Region "jnINIBatch.GeneralOptions.vb: the program's settings (Settings and FTP sections)"

    Private Const cJN_YES As String = "YES"
    Private Const cJN_NO As String = "NO"
    Private Const cJN_EMPTY_STRING As String = ""
    Private Const cJN_STRING_ZERO As String = "0"
    Private Const cJN_NOT_SELECTED As String = "NOT SELECTED"
    Private Const cJN_TRUE As Boolean = True
    Private Const cJN_FALSE As Integer = 0
    Private Const cJN_INI_SETTINGS As String = "Settings"
    Private Const cJN_NEEVIA_SETTINGS As String = "Neevia"
    Private Const cJN_FTP_SETTINGS As String = "FTP"
    Private Const cJN_SHOW_EXTERNAL_BATCH_STATUS As String = "ShowExternalBatchStatus"
    Private Const cJN_CLEAN_AND_FORMAT As String = "CleanAndFormat"
    Private Const cJN_OVERRIDE_SCHEMA_NAME As String = "OverrideSchemaName"
    Private Const cJN_NO_FAIL_ON_BURST As String = "NoFailOnBurst"
    Private Const cJN_DISPLAY_ALERT_ATTACHMENT_FILES As String = "DisplayAlertAttachmentFiles"
    Private Const cJN_NEEVIA_PDF_COMPRESS As String = "PDFCompress"
    Private Const cJN_NEEVIA_PDF_COMPRESS_OPTIONS As String = "PDFCompressOptions"
    Private Const cJN_RUN_REPORTS_NEWER_THAN_SET_DAYS_BACK As String = "RunReportsNewerThanDaysBack"
    Private Const cJN_DEFAULT_DAYS_BACK As String = "0"
    Private Const cJN_DEFAULT_BATCH_SORT_ORDER As String = "DefaultBatchSortOrder"
    Private Const cJN_DISABLE_NEWS_AND_UPDATES_CHECK As String = "DisableNewsAndUpdatesCheck"
    Private Const cJN_DISABLE_TEST_BUTTON_CONFIRMATION As String = "DisableTestButtonConfirmation"
    ''' <summary>
    ''' The leading space is part of the text, so anything joined to or compared with it must keep
    ''' that space.
    ''' </summary>
    Private Const cJN_PASSIVE As String = " Passive"
    Private Const cJN_PASSIVE_TRUE As String = "1"
    Private Const cJN_PASSIVE_DEFAULT As String = "0"

    Private Function cDBNulltoString(ByVal oValue As Object) As String
        ' Nothing and DBNull both give "". Any other value goes through CStr, so the number 5
        ' gives "5".
        If oValue Is Nothing OrElse IsDBNull(oValue) Then Return ""
        Return CStr(oValue)
    End Function

    Private Function jnINIGetStringSetting(ByVal strSection As String, ByVal strKey As String, Optional ByVal strDefault As String = "") As String
        Return jnReadIni(jnProgramIni, strSection, strKey, strDefault)
    End Function

    ''' <summary>A key of the settings file strFile (the program's when none is given).</summary>
    Private Function jnINIGetFileSetting(ByVal strFile As String, ByVal strSection As String, ByVal strKey As String, ByVal strDefault As String) As String
        ' An empty name means the program's settings. Unlike jnINIGetKeyString, a named file that
        ' is missing is not swapped for the program's, so jnReadIni returns the default.
        Return jnReadIni(If(strFile <> "", strFile, jnProgramIni), strSection, strKey, strDefault)
    End Function

    Private Sub jnINIUpdateSetting(ByVal strSection As String, ByVal strKey As String, ByVal strValue As String)
        jnWriteIni(jnProgramIni, strSection, strKey, strValue)
    End Sub

    Private NotInheritable Class cui
        Friend Shared Function CleanStringUI(ByVal strText As String) As String
            ' Only the ends are trimmed, then the text is upper-cased. " yes " gives "YES", which
            ' equals cJN_YES.
            Return UCase(Trim(If(strText, "")))
        End Function
    End Class

    Private NotInheritable Class cmnddatalogging
        Friend Shared Sub jnDataLoggingAdd(ByVal strMessage As String)
            jnLogLine(strMessage)
        End Sub
    End Class

#End Region

#Region "jnINIBatch.FtpAndHtml.vb: the FTP server settings"

    Private Const cgEncryption_Method_Explicit_SSL_TLS As String = "1"
    Private Const cgSSL_Clear_Control_Channel_Yes_String As String = "Yes"
    Private Const cgSSL_Protocol_Default As String = "TLS"
    ''' <summary>
    ''' This is a carriage return alone, not a carriage return and line feed pair.
    ''' </summary>
    Private ReadOnly cgCr As String = vbCr

    ''' <summary>The settings file of the FTP server settings.</summary>
    Private NotInheritable Class Gv_Config
        Friend Shared ReadOnly Property IniFile As String
            Get
                ' This is the same file every other program-settings helper reads, so FTP server
                ' settings share it.
                Return jnProgramIni
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The parameters come in the order section, key, default, file, unlike jnReadIni, which takes
    ''' the file first. An empty file name means the program's settings.
    ''' </summary>
    Private Function GetINISetting(ByVal strSection As String, ByVal strKey As String, Optional ByVal strDefault As String = "", Optional ByVal strFile As String = "") As String
        Return jnReadIni(If(strFile <> "", strFile, jnProgramIni), strSection, strKey, strDefault)
    End Function

    Private Sub WriteINISetting(ByVal strSection As String, ByVal strKey As String, ByVal strValue As String)
        jnWriteIni(jnProgramIni, strSection, strKey, strValue)
    End Sub

    Private Sub WriteINISettingNoOverwrite(ByVal strSection As String, ByVal strKey As String, ByVal strValue As String)
        ' The key is written only when it reads as "". A key present with an empty value, or a
        ' program settings file that does not exist yet, both count as missing and get the value.
        If jnReadIni(jnProgramIni, strSection, strKey, "") = "" Then WriteINISetting(strSection, strKey, strValue)
    End Sub

    Private Sub WinWriteGeneralSystemError(ByVal strError As String, ByVal strDetail As String)
        ' The error and detail are joined with ": " into one log line.
        jnLogLine(strError & ": " & strDetail)
    End Sub

    ''' <summary>The intIndex-th (from 0) part of strText split at strDelimiter; "" past the last.</summary>
    Private Function GetIndexData(ByVal strText As String, ByVal strDelimiter As String, ByVal intIndex As Integer) As String
        Dim parts As String() = Split(If(strText, ""), strDelimiter)
        ' Indexes count from 0, so GetIndexData(t, d, i) equals jnSplit(t, d, i + 1). "a,b" at
        ' index 1 gives "b", and at index 2 gives "".
        Return If(intIndex >= 0 AndAlso intIndex < parts.Length, parts(intIndex), "")
    End Function

#End Region

#Region "jnINIBatch.ExcelOutput.vb: the spreadsheet merge settings"

    Private Const jnConstIniReportSection As String = "Report"
    Private Const jnConstIniImportSection As String = "Import"
    Private Const jnConstIniJNTAMControl As String = "Control"
    Private Const jnConstINIBatchOutputFilesSection As String = "BatchOutputFiles"
    Private Const jnConstINIXLSMailSection As String = "XLSMail"
    Private Const jnConstIniXLSPasswordSection As String = "XLSPassword"
    Private Const jnConstIniDefaultXLSMerge As String = ""
    Private Const jnConstINIOverridesXLSMerge As String = "XLSMerge"
    Private Const jnConstIniXLSHeaderSection As String = "XLSHeader"
    Private Const jnConstIniXLSHeaderFile As String = "FileName"
    Private Const jnConstIniXLSTrailerSection As String = "XLSTrailer"
    Private Const jnConstIniXLSTrailerFile As String = "FileName"
    Private Const jnConstIniOverrideSection As String = "XLSOverride"
    Private Const jnConstIniXLSOverrideFile As String = "FileName"
    Private Const jnConstIniXLSMailEmailList As String = "EmailList"
    Private Const jnConstBatchOutputFilesSectionIndex As Integer = 0
    Private Const jnConstBatchOutputFilesSectionBaseIndex As Integer = 0
    Private Const jnConstBatchOutputFilesSectionMult As Integer = 1
    ''' <summary>
    ''' These extensions are upper-case and keep their dot. A file's extension must be upper-cased,
    ''' or compared ignoring case, to match them.
    ''' </summary>
    Private Const jnConstExtInputCsv As String = ".CSV"
    Private Const jnConstExtExcel As String = ".XLS"
    Private Const jnConstExtExcelC As String = ".XLSX"
    Private Const jnConstExtLiteralPdf As String = ".PDF"
    Private Const jnConstNotFound As String = "0"
    Private Const jnConstUnProtectedString As String = "(none)"
    Private Const jnConstDefaultStringValue As String = ""
    Private Const jnConstStrSpace As String = " "
    ''' <summary>
    ''' Module-level state shared by all callers. Nothing here clears the list between batches.
    ''' </summary>
    Private bSearchDupInput As Boolean = False
    Private jnRRBatchOutputFilesDupsremovedArrayList As New ArrayList

    ''' <summary>Whether the batch's reports are run as reports or imported (the batch's ReportFileChoice).</summary>
    Private ReadOnly Property jnIniStandardReportFileChoice As String
        Get
            ' This is the ReportFileChoice of the running batch's own settings, or "REPORT" when
            ' it is not set.
            Return jnGetIniString(jnIniChk(""), "ReportFileChoice", "REPORT")
        End Get
    End Property

    ''' <summary>jnGetIniBasic(section, key, default) reads the batch's settings; jnGetIniBasic(file, section, key, default)
    ''' a section of a settings file.</summary>
    Private Function jnGetIniBasic(ByVal strSectionOrFile As String, ByVal strKeyOrSection As String, ByVal strDefaultOrKey As String, Optional ByVal strDefault As String = Nothing) As String
        ' The form is chosen by whether the fourth argument is Nothing. Passing "" as the fourth
        ' still selects the file form.
        If strDefault IsNot Nothing Then Return jnReadIni(strSectionOrFile, strKeyOrSection, strDefaultOrKey, strDefault)
        ' In the three-argument form, the first argument (the section) is not passed on, because
        ' jnGetIniString reads key lines without sections. jnGetIniBasic("Report", "Title", "x")
        ' reads Title from the batch's settings with "x" as the default.
        Return jnGetIniString(jnIniChk(""), strKeyOrSection, strDefaultOrKey)
    End Function

    Private Function jnToLong(ByVal strValue As String) As Long
        ' Text that is not numeric gives 0. CLng rounds halves to even, so "2.5" gives 2 and "3.5"
        ' gives 4, and a number beyond Long's range throws.
        Return If(IsNumeric(strValue), CLng(strValue), 0)
    End Function

    Private Function jnIsNotNull(ByVal oValue As Object, Optional ByVal strEmpty As String = "") As Boolean
        If oValue Is Nothing OrElse IsDBNull(oValue) Then Return False
        ' Both sides are trimmed. "  " with the default strEmpty gives False, and "0" with
        ' strEmpty "0" gives False too.
        Return Trim(CStr(oValue)) <> Trim(strEmpty)
    End Function

    ''' <summary>The last position (from 1) of strFind in strText; 0 when it is not there.</summary>
    Private Function jnLastIndexOfVB(ByVal strText As String, ByVal strFind As String) As Long
        ' Positions count from 1, so ("a\b\c", "\") gives 4.
        Return InStrRev(strText, strFind)
    End Function

    Private Sub jnLogBatchDetail(ByVal strMessage As String, Optional ByVal oUnused1 As Object = Nothing, Optional ByVal oUnused2 As Object = Nothing, Optional ByVal intLevel As Integer = 0)
        jnLogLine(strMessage)
    End Sub

    Private Function jnDeleteFileSingle(ByVal oFile As Object) As Boolean
        Return jnDeleteFile(CStr(oFile))
    End Function

    ''' <summary>The settings file a spreadsheet check reads: the batch's (else the program's).</summary>
    Private Function jnDefineSearchFile(ByVal strFile As String) As String
        If strFile <> "" Then Return strFile
        ' The order is: the file passed in, then the batch's own settings beside the batch, then
        ' the program's settings.
        Dim strIni As String = jnIniGetSetFileName(False)
        Return If(strIni <> "", strIni, jnProgramIni)
    End Function

    Private Function jnGetFilenameString(ByVal strText As String) As String
        Return Path.GetFileName(If(strText, ""))
    End Function

    Private Function jnINICheckForXLSMailEmailList(ByVal strList As String) As Boolean
        ' Only non-blank text is checked; the addresses themselves are not examined.
        Return jnStringHasLength(strList)
    End Function

    Private Function jnINICheckForXLSMailBody(ByVal strBody As String) As Boolean
        Return jnStringHasLength(strBody)
    End Function

#End Region

#Region "jnINIBatch.BurstAndDomains.vb: the burst-merge and mail-format lines of the batch's settings"

    Private Const SYSTEM_INI As String = "System"
    Private Const SISTEM_INI As String = "System"
    Private Const FIELD_NO As String = "NO"
    Private Const YES_ANSWER_DEFAULT As String = "YES"
    Private Const NO_ANSWER_DEFAULT As String = "NO"
    Private Const AFTER As String = "AFTER"
    Private Const CNST_NOTE_WORK As String = "XLS"
    ''' <summary>
    ''' These prefixes end in ": " or read as full lines, and a value is appended to the first when
    ''' it is logged.
    ''' </summary>
    Private Const BURST_MERGE_PDF_APPEND_CURRENT_VALUE As String = "Burst merge: append the current report: "
    Private Const BURST_MERGE_PDF_DELETING_INPUTS As String = "Burst merge: deleting the merged inputs"
    Private Const L1038_VALUE As String = "Mail format: "

    ''' <summary>The mail format the program's settings choose (Mail section, Format).</summary>
    Private Function L1040_MFGet() As String
        ' This gives "" when the Mail section or its Format key is not set.
        Return jnReadIni(jnProgramIni, "Mail", "Format", "")
    End Function

    Private NotInheritable Class jnGENERIC
        ''' <summary>The running batch's settings.</summary>
        Friend Shared Function jnReportRunnerINIFIleRead(ByVal strFile As String) As String
            ' The overloads are told apart by argument count. One argument goes through jnIniChk
            ' to the running batch's settings, and two read a key of the program's settings.
            Return jnIniChk(strFile)
        End Function
        ''' <summary>A key of the program's settings file, the section as named.</summary>
        Friend Shared Function jnReportRunnerINIFIleRead(ByVal strSection As String, ByVal strKey As String) As String
            Return jnReadIni(jnProgramIni, strSection, strKey, "")
        End Function
        Friend Shared Sub jnSystemValuesSet(ByVal strSection As String, ByVal strKey As String, ByVal strValue As String)
            jnWriteIni(jnProgramIni, strSection, strKey, strValue)
        End Sub
        ''' <summary>A folder name with its separator at the end ("" stays "").</summary>
        Friend Shared Function jnDirectoryNameWork(ByVal strFolder As String) As String
            ' Blank-only text gives "", unlike jnBackSlash, which would turn "  " into "  \".
            ' "C:\Out" gives "C:\Out\".
            If Trim(strFolder) = "" Then Return ""
            Return If(strFolder.EndsWith(Path.DirectorySeparatorChar), strFolder, strFolder & Path.DirectorySeparatorChar)
        End Function
        ''' <summary>The value of the key in the settings (the section is not looked at), else the default.</summary>
        Friend Shared Function jnINILineUnpack(ByVal strSettings As String, ByVal strSection As String, ByVal strKey As String, ByVal strDefault As String) As String
            Return jnGetIniString(strSettings, strKey, strDefault)
        End Function
        Friend Shared Function jnStringWork(ByVal strText As String) As String
            ' Nothing becomes "" before trimming.
            Return Trim(If(strText, ""))
        End Function
        Friend Shared Sub jnApplicationLogWrite(ByVal strMessage As String)
            jnLogLine(strMessage)
        End Sub
    End Class

#End Region

#Region "jnINIBatch.SqlAndSmartHtml.vb: the Options section of the program's settings"

    Private Const C_OPTIONS_SECTION As String = "Options"
    Private Const C_NO_REPLY As String = ""
    ''' <summary>
    ''' This comma list suits jnItemInEnum. jnItemInEnum(" no ", C_BOOLEAN_PREFERENCE_FALSE) is
    ''' True, because items and value are trimmed and compared ignoring case.
    ''' </summary>
    Private Const C_BOOLEAN_PREFERENCE_FALSE As String = "FALSE,NO,0"
    Private Const C_MSG_BOX_INSTRUCTION_DEFAULT As String = ""
    Private ReadOnly C_vbTab As String = vbTab
    Private ReadOnly C_vbCrLf As String = vbCrLf

    Private ReadOnly Property C_INI_FILE_NAME As String
        Get
            Return jnProgramIni
        End Get
    End Property

    Private ReadOnly Property csINIFileName As String
        Get
            Return jnProgramIni
        End Get
    End Property

    ''' <summary>The connection of the pre- and post-batch SQL: the monitoring database's.</summary>
    Private ReadOnly Property csDBName As String
        Get
            ' The connection string comes from My.Application each time it is read.
            Return My.Application.gGlobalMonitoringConnectionString
        End Get
    End Property

    Private Function jnGet_INI_Value(ByVal strFile As String, ByVal strSection As String, ByVal strKey As String, Optional ByVal strDefault As String = "") As String
        Return jnReadIni(strFile, strSection, strKey, strDefault)
    End Function

    Private Sub jxWrite_INI_Value(ByVal strFile As String, ByVal strSection As String, ByVal strKey As String, ByVal strValue As String)
        jnWriteIni(strFile, strSection, strKey, strValue)
    End Sub

    Private Sub jxDelete_INI_Value(ByVal strFile As String, ByVal strSection As String, ByVal strKey As String)
        ' An empty value is handed to the shared writer; whether the key then disappears is up to
        ' ReportRunner.WritePrivateProfileValue. An empty file name skips the call.
        jnWriteIni(strFile, strSection, strKey, "")
    End Sub

    Private Function jxUCaseTrim(ByVal strText As String) As String
        Return UCase(Trim(If(strText, "")))
    End Function

    Private Function jxUCaseLeft(ByVal strText As String, ByVal intLength As Integer) As String
        ' Left takes at most intLength characters, fewer for shorter text, so ("yesterday", 3)
        ' gives "YES". A negative length throws.
        Return UCase(Left(If(strText, ""), intLength))
    End Function

    ''' <summary>The text upper-cased and trimmed, with only letters, digits and the kept characters.</summary>
    Private Function jxRemPunctToUCaseTrim_KeepChars(ByVal strText As String, ByVal strKeep As String) As String
        Dim sb As New System.Text.StringBuilder()
        For Each c As Char In If(strText, "")
            ' Spaces are dropped unless strKeep contains one, so ("a-b c!", "-") gives "A-BC".
            If Char.IsLetterOrDigit(c) OrElse strKeep.Contains(c) Then sb.Append(c)
        Next
        Return jxUCaseTrim(sb.ToString())
    End Function

    Private Function jxRemPunctToUCaseTrim(ByVal strText As String) As String
        ' Only letters and digits are kept, so "Sales Q1!" gives "SALESQ1".
        Return jxUCaseTrim(jnStripToAlphaNumeric(strText, False, ""))
    End Function

    ''' <summary>Whether the value is one of the comma-separated items.</summary>
    Private Function jnItemInEnum(ByVal strValue As String, ByVal strItems As String) As Boolean
        For Each strItem As String In Split(strItems, ",")
            ' Items and value are trimmed and compared ignoring case. An empty item, as in "A,,B",
            ' matches a blank value.
            If String.Equals(Trim(strItem), Trim(strValue), StringComparison.OrdinalIgnoreCase) Then Return True
        Next
        Return False
    End Function

    ''' <summary>No question can be asked off the window's thread.</summary>
    Private Function jnIsSystemDefault_MaxExecutionTime() As Boolean
        ' The result is True when no form is open, as in a batch run without a window, or when the
        ' first open form reports the caller is on another thread. In either case a message box
        ' should not be shown from here.
        Return Application.OpenForms.Count = 0 OrElse Application.OpenForms(0).InvokeRequired
    End Function

    Private Function jxYesNo(ByVal strQuestion As String, ByVal strInstruction As String, ByVal strDetail As String) As Boolean
        ' The question and detail are separated by a blank line. The call waits for an answer, and
        ' only Yes gives True.
        Return MsgBox(strQuestion & vbCrLf & vbCrLf & strDetail, MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes
    End Function

    Private Sub jxSaveErrorMessage(ByVal ex As Exception)
        ' Only the exception's message is logged, not its type or stack trace.
        jnLogLine(ex.Message)
    End Sub

    Private Sub jxSaveStackMsg(ByVal strMessage As String, Optional ByVal strTitle As String = "", Optional ByVal strDetail As String = "")
        ' The message and detail are joined by one space.
        jnLogLine(strMessage & " " & strDetail)
    End Sub

    Private Sub jxAuditStackLogAPPPerfMsgFORCE_Level_9(ByVal strMessage As String)
        jnLogLine(strMessage)
    End Sub

    Private Sub jxAuditStackLogInfoOrPerformance(ByVal strMessage As String)
        jnLogLine(strMessage)
    End Sub

    ''' <summary>Whether the text is empty.</summary>
    Private Function jxES(ByVal strText As String) As Boolean
        ' Nothing, "" and blanks only all count as empty.
        Return Trim(If(strText, "")) = ""
    End Function

    Private Function jxFileExists(ByVal strFile As String) As Boolean
        ' File.Exists returns False for folders, Nothing and invalid names instead of throwing.
        Return File.Exists(strFile)
    End Function

    Private Function jxPathString(ByVal strFolder As String, ByVal strFile As String) As String
        ' Path.Combine lets a rooted file name replace the folder.
        Return Path.Combine(If(strFolder, ""), If(strFile, ""))
    End Function

    Private Function jnIsNumeric(ByVal strText As String) As Boolean
        ' VB's IsNumeric also accepts forms such as " 5 " and "1,000", but not "".
        Return IsNumeric(strText)
    End Function

    ''' <summary>The first column of the row intRow (from 1) the SQL statement gives on the connection; the default
    ''' when it gives none.</summary>
    Private Function jnFetchSingleData(ByVal strConnection As String, ByVal strSQL As String, ByVal intRow As Integer, ByVal intColumn As Integer, ByVal strDefault As String) As String
        Try
            ' Each call opens its own connection, and the Using blocks close the reader, command
            ' and connection however the method exits.
            Using oConnection As New System.Data.SqlClient.SqlConnection(strConnection)
                oConnection.Open()
                Using oCommand As New System.Data.SqlClient.SqlCommand(strSQL, oConnection)
                    Using oReader As System.Data.SqlClient.SqlDataReader = oCommand.ExecuteReader()
                        ' The loop advances intRow rows. For intRow 2 and intColumn 1 it reads
                        ' twice and returns the first column of the second row, and fewer rows
                        ' than intRow give the default.
                        For i As Integer = 1 To intRow
                            If Not oReader.Read() Then Return strDefault
                        Next
                        ' Columns count from 1, hence the minus one. A NULL value fails CStr and
                        ' comes back as the default through the Catch, and so does an intRow of 0,
                        ' which reads before the first row.
                        Return CStr(oReader.GetValue(intColumn - 1))
                    End Using
                End Using
            End Using
        Catch ex As Exception
            ' Every failure here (connection, SQL text, row, column or cast) is logged with an
            ' "SQL: " prefix and returns strDefault instead of throwing.
            jnLogLine("SQL: " & ex.Message)
            Return strDefault
        End Try
    End Function

#End Region

End Module
