' Reads optional settings for PDF output, backup purging and file numbering from INI files, and
' stores some results on ReportRunner. Each PDF getter follows the same chain. The PDF INI file in
' the current directory names a folder under a feature key, and that folder's own copy of the PDF
' INI file holds the real setting. A broken link anywhere in the chain returns the getter's
' default. The date-stamp routines purge backup folders only on the first day of the month, and
' the numbering routines reset ReportRunner counters and flags. Option Compare Text makes every
' string comparison here case-insensitive, so "yes" matches cYES_s.
Option Compare Text

Partial Module jnINIBatch
    ''' <summary>
    ''' Returns the trailer file name only when the second INI gives a rooted path to an existing
    ''' file. A relative path or a missing file yields "", so callers need only test for an empty
    ''' result.
    ''' </summary>
    Public Function jnINICheckForPDFTrailerFileName() As String
        Dim sCurrDir As String = ""
        Dim sTemp As String = ""

        sCurrDir = jnGet_CurrentDirectory()
        jnINICheckForPDFTrailerFileName = ""
        If sCurrDir = "" Then Exit Function
        ' The key's value is split on "~", and the piece at position 1 is used as the folder
        ' holding this feature's own copy of the PDF INI file; that copy must exist too.
        sTemp = jnSplit(jnGet_PrefsFromINI(sCurrDir & jnBackSlash() & cConf_PDFINI_File, cConf_INIPDF_Section, cConf_PDF_PDFTrailer_Key), "~", 1)
        If sTemp = "" Then Exit Function
        If Not IO.Directory.Exists(sTemp) Then Exit Function
        If Not IO.File.Exists(sTemp & jnBackSlash() & cConf_PDFINI_File) Then Exit Function

        jnINICheckForPDFTrailerFileName = jnGet_PrefsFromINI(sTemp & jnBackSlash() & cConf_PDFINI_File, cConf_INIPDF_Section, "FileName", "")
        If jnINICheckForPDFTrailerFileName = "" Then
            Exit Function
        Else
            '2.11.7
            If IO.Path.IsPathRooted(jnINICheckForPDFTrailerFileName) Then
                ' The empty branch deliberately keeps the name read from the INI file when the
                ' file is present.
                If IO.File.Exists(jnINICheckForPDFTrailerFileName) Then

                Else
                    jnINICheckForPDFTrailerFileName = ""
                End If
            Else
                jnINICheckForPDFTrailerFileName = ""
            End If
        End If

    End Function
    ''' <summary>
    ''' Follows the same chain and path rules as the trailer lookup. An accepted file also sets
    ''' ReportRunner.sPDF_Override_Needed and records its path in sPDF_Override_File. A rejected or
    ''' missing file returns "" and leaves both fields as they were.
    ''' </summary>
    Public Function jnINICheckForPDFOverrideFileName() As String
        Dim sCurrDir As String = ""
        Dim sTemp As String = ""

        sCurrDir = jnGet_CurrentDirectory()
        jnINICheckForPDFOverrideFileName = ""
        If sCurrDir = "" Then Exit Function
        sTemp = jnSplit(jnGet_PrefsFromINI(sCurrDir & jnBackSlash() & cConf_PDFINI_File, cConf_INIPDF_Section, cConf_PDF_PDFOverride_Key), "~", 1)
        If sTemp = "" Then Exit Function
        If Not IO.Directory.Exists(sTemp) Then Exit Function
        If Not IO.File.Exists(sTemp & jnBackSlash() & cConf_PDFINI_File) Then Exit Function

        jnINICheckForPDFOverrideFileName = jnGet_PrefsFromINI(sTemp & jnBackSlash() & cConf_PDFINI_File, cConf_INIPDF_Section, "FileName", "")
        If jnINICheckForPDFOverrideFileName = "" Then
            Exit Function
        Else
            '2.11.7
            If IO.Path.IsPathRooted(jnINICheckForPDFOverrideFileName) Then
                If IO.File.Exists(jnINICheckForPDFOverrideFileName) Then
                    ReportRunner.sPDF_Override_Needed = cConf_Yes
                    ReportRunner.sPDF_Override_File = jnINICheckForPDFOverrideFileName 'track for the close, override file should be deleted.
                Else
                    jnINICheckForPDFOverrideFileName = ""
                End If
            Else
                jnINICheckForPDFOverrideFileName = ""
            End If
        End If

    End Function
    ''' <summary>
    ''' Reads "Email List" through the chain and passes it through jnPurgeWhiteSpace. Unlike the
    ''' file-name getters, it checks nothing further, so any text is returned.
    ''' </summary>
    Public Function jnINICheckForPDFEmailList() As String
        Dim sCurrDir As String = ""
        Dim sTemp As String = ""

        sCurrDir = jnGet_CurrentDirectory()
        jnINICheckForPDFEmailList = ""
        If sCurrDir = "" Then Exit Function
        sTemp = jnSplit(jnGet_PrefsFromINI(sCurrDir & jnBackSlash() & cConf_PDFINI_File, cConf_INIPDF_Section, cConf_PDF_Email_To_Key), "~", 1)
        If sTemp = "" Then Exit Function
        If Not IO.Directory.Exists(sTemp) Then Exit Function
        If Not IO.File.Exists(sTemp & jnBackSlash() & cConf_PDFINI_File) Then Exit Function

        jnINICheckForPDFEmailList = jnGet_PrefsFromINI(sTemp & jnBackSlash() & cConf_PDFINI_File, cConf_INIPDF_Section, "Email List", "")
        jnINICheckForPDFEmailList = jnPurgeWhiteSpace(jnINICheckForPDFEmailList)

    End Function
    ''' <summary>
    ''' The folder comes from the email body key, but the value is read under the key named by
    ''' cConf_Purpose_EmailSubject. An empty value returns at once; anything else is trimmed of
    ''' leading and trailing spaces.
    ''' </summary>
    Public Function jnINICheckForPDFEmailSubject() As String
        Dim sCurrDir As String = ""
        Dim sTemp As String = ""

        sCurrDir = jnGet_CurrentDirectory()
        jnINICheckForPDFEmailSubject = ""
        If sCurrDir = "" Then Exit Function
        sTemp = jnSplit(jnGet_PrefsFromINI(sCurrDir & jnBackSlash() & cConf_PDFINI_File, cConf_INIPDF_Section, cConf_PDF_Email_Body_Key), "~", 1)
        If sTemp = "" Then Exit Function
        If Not IO.Directory.Exists(sTemp) Then Exit Function
        If Not IO.File.Exists(sTemp & jnBackSlash() & cConf_PDFINI_File) Then Exit Function

        jnINICheckForPDFEmailSubject = jnGet_PrefsFromINI(sTemp & jnBackSlash() & cConf_PDFINI_File, cConf_INIPDF_Section, cConf_Purpose_EmailSubject, "")
        If jnINICheckForPDFEmailSubject = "" Then
            Exit Function
        End If
        jnINICheckForPDFEmailSubject = Trim(jnINICheckForPDFEmailSubject)

    End Function
    ''' <summary>
    ''' Only the first three characters of LinearizeForFastWebView are compared. For example, "Yes
    ''' please" counts as yes, and because of Option Compare Text so does "YES". Any other value, or
    ''' a broken chain, returns "".
    ''' </summary>
    Public Function jnINICheckForPDFLinearizeForFastWebView() As String
        Dim sCurrDir As String = ""
        Dim sTemp As String = ""

        sCurrDir = jnGet_CurrentDirectory()
        jnINICheckForPDFLinearizeForFastWebView = ""
        If sCurrDir = "" Then Exit Function
        sTemp = jnSplit(jnGet_PrefsFromINI(sCurrDir & jnBackSlash() & cConf_PDFINI_File, cConf_INIPDF_Section, cConf_PDF_Linearize_Key), "~", 1)
        If sTemp = "" Then Exit Function
        If Not IO.Directory.Exists(sTemp) Then Exit Function
        If Not IO.File.Exists(sTemp & jnBackSlash() & cConf_PDFINI_File) Then Exit Function

        '2.12.4 changed from Upper(Left$(,1)) to equals cYES (Yes)
        If jnPurgeWhiteSpace(Microsoft.VisualBasic.Left$(jnGet_PrefsFromINI(sTemp & jnBackSlash() & cConf_PDFINI_File, cConf_INIPDF_Section, "LinearizeForFastWebView", ""), 3)) = cYES_s Then jnINICheckForPDFLinearizeForFastWebView = cYES_s

    End Function
    ''' <summary>
    ''' The folder comes from the optimize key rather than a delete key. DeleteInputFiles defaults
    ''' to cConf_No, which fails the three-character yes test, so a missing entry returns "" just
    ''' like an explicit no.
    ''' </summary>
    Public Function jnINICheckForPDFDeleteInputs() As String
        Dim sCurrDir As String = ""
        Dim sTemp As String = ""

        sCurrDir = jnGet_CurrentDirectory()
        jnINICheckForPDFDeleteInputs = ""
        If sCurrDir = "" Then Exit Function
        sTemp = jnSplit(jnGet_PrefsFromINI(sCurrDir & jnBackSlash() & cConf_PDFINI_File, cConf_INIPDF_Section, cConf_PDF_Optimize_Key), "~", 1)
        If sTemp = "" Then Exit Function
        If Not IO.Directory.Exists(sTemp) Then Exit Function
        If Not IO.File.Exists(sTemp & jnBackSlash() & cConf_PDFINI_File) Then Exit Function

        '2.12.4 changed from Upper(Left$(,1)) to equals cYES (Yes)
        '2.12.6 use cconf_No (Not "No")
        If jnPurgeWhiteSpace(Microsoft.VisualBasic.Left$(jnGet_PrefsFromINI(sTemp & jnBackSlash() & cConf_PDFINI_File, cConf_INIPDF_Section, "DeleteInputFiles", cConf_No), 3)) = cYES_s Then jnINICheckForPDFDeleteInputs = cYES_s

    End Function
    ''' <summary>
    ''' Returns the raw GeneratePDFBookmarks text with no yes/no test, leaving its meaning to the
    ''' caller; a broken chain gives "".
    ''' </summary>
    Public Function jnINICheckForPDFGeneratePDFBookmarks() As String
        Dim sCurrDir As String = ""
        Dim sTemp As String = ""

        sCurrDir = jnGet_CurrentDirectory()
        jnINICheckForPDFGeneratePDFBookmarks = ""
        If sCurrDir = "" Then Exit Function
        sTemp = jnSplit(jnGet_PrefsFromINI(sCurrDir & jnBackSlash() & cConf_PDFINI_File, cConf_INIPDF_Section, cConf_PDF_Bookmarks_Key), "~", 1)
        If sTemp = "" Then Exit Function
        If Not IO.Directory.Exists(sTemp) Then Exit Function
        If Not IO.File.Exists(sTemp & jnBackSlash() & cConf_PDFINI_File) Then Exit Function

        jnINICheckForPDFGeneratePDFBookmarks = jnGet_PrefsFromINI(sTemp & jnBackSlash() & cConf_PDFINI_File, cConf_INIPDF_Section, "GeneratePDFBookmarks", "")
        If jnINICheckForPDFGeneratePDFBookmarks = "" Then
            Exit Function
        End If

    End Function
    ''' <summary>
    ''' Starts from cConf_Root rather than "", so every early exit and a missing
    ''' StartingBookmarkGroupName entry return cConf_Root. It shares the bookmarks key, and
    ''' therefore the folder, with the getter above.
    ''' </summary>
    Public Function jnINICheckForPDFStartingBookmarkGroup() As String
        Dim sCurrDir As String = ""
        Dim sTemp As String = ""

        sCurrDir = jnGet_CurrentDirectory()
        jnINICheckForPDFStartingBookmarkGroup = cConf_Root
        If sCurrDir = "" Then Exit Function
        sTemp = jnSplit(jnGet_PrefsFromINI(sCurrDir & jnBackSlash() & cConf_PDFINI_File, cConf_INIPDF_Section, cConf_PDF_Bookmarks_Key), "~", 1)
        If sTemp = "" Then Exit Function
        If Not IO.Directory.Exists(sTemp) Then Exit Function
        If Not IO.File.Exists(sTemp & jnBackSlash() & cConf_PDFINI_File) Then Exit Function

        jnINICheckForPDFStartingBookmarkGroup = jnGet_PrefsFromINI(sTemp & jnBackSlash() & cConf_PDFINI_File, cConf_INIPDF_Section, "StartingBookmarkGroupName", cConf_Root)
        If jnINICheckForPDFStartingBookmarkGroup = cConf_Root Then
            Exit Function
        End If

    End Function
    ''' <summary>
    ''' Does work only on the first day of the month and returns "" on every path, so the purge is
    ''' its only effect. The stamp from jnGet_FileDTStamp must be non-empty. Its second "~" piece is
    ''' passed with cPurge to jnDeleteFilesRecursive for the backup folder named in the batch
    ''' section.
    ''' </summary>
    Public Function jnSet_FileDTStamp() As String
        Dim sTemp As String = ""

        jnSet_FileDTStamp = ""
        If Microsoft.VisualBasic.Day(Date.Now) <> 1 Then Exit Function

        sTemp = jnGet_FileDTStamp()
        If sTemp <> "" And Microsoft.VisualBasic.Day(Date.Now) = 1 Then ' only try to remove on the first of the month
            ' If the configured backup folder does not exist, nothing is deleted and the function
            ' simply ends.
            If IO.Directory.Exists(jnNotNullString(jnGet_PrefsFromINI(jnGet_INIFile(), cConf_INIBatch_Section, cConf_BatchBackPath_Key))) Then
                jnDeleteFilesRecursive(jnBackSlash(jnGet_PrefsFromINI(jnGet_INIFile(), cConf_INIBatch_Section, cConf_BatchBackPath_Key)), cPurge, jnSplit(sTemp, "~", 2))
            End If
        End If
    End Function
    ''' <summary>
    ''' Performs the same first-of-month purge as the file stamp routine, but uses jnGet_MailDTStamp
    ''' and the mail backup path key. It also always returns "".
    ''' </summary>
    Public Function jnSet_MailDTStamp() As String
        Dim sTemp As String = ""

        jnSet_MailDTStamp = ""
        If Microsoft.VisualBasic.Day(Date.Now) <> 1 Then Exit Function

        sTemp = jnGet_MailDTStamp()
        If sTemp <> "" And Microsoft.VisualBasic.Day(Date.Now) = 1 Then ' only try to remove on the first of the month
            If IO.Directory.Exists(jnNotNullString(jnGet_PrefsFromINI(jnGet_INIFile(), cConf_INIBatch_Section, cConf_BatchMailBackPath_Key))) Then
                jnDeleteFilesRecursive(jnBackSlash(jnGet_PrefsFromINI(jnGet_INIFile(), cConf_INIBatch_Section, cConf_BatchMailBackPath_Key)), cPurge, jnSplit(sTemp, "~", 2))
            End If
        End If

    End Function
    ''' <summary>
    ''' Applies the same pattern to FTP backups, using jnGet_FTPDTStamp and the FTP backup path key;
    ''' only the second "~" piece of the stamp reaches the delete call.
    ''' </summary>
    Public Function jnSet_FTPDTStamp() As String
        Dim sTemp As String = ""

        jnSet_FTPDTStamp = ""
        If Microsoft.VisualBasic.Day(Date.Now) <> 1 Then Exit Function

        sTemp = jnGet_FTPDTStamp()
        If sTemp <> "" And Microsoft.VisualBasic.Day(Date.Now) = 1 Then ' only try to remove on the first of the month
            If IO.Directory.Exists(jnNotNullString(jnGet_PrefsFromINI(jnGet_INIFile(), cConf_INIBatch_Section, cConf_BatchFTPBackPath_Key))) Then
                jnDeleteFilesRecursive(jnBackSlash(jnGet_PrefsFromINI(jnGet_INIFile(), cConf_INIBatch_Section, cConf_BatchFTPBackPath_Key)), cPurge, jnSplit(sTemp, "~", 2))
            End If
        End If

    End Function
    ''' <summary>
    ''' Resets the mail file counter to zero on every call, so any earlier count is lost. Numbering
    ''' is turned on only when the mail backup spec key holds non-blank text after trimming.
    ''' </summary>
    Public Sub jnSet_Mail_FileNumbering()
        ReportRunner.intMailFileCounter = 0
        If Trim(jnGet_PrefsFromINI(jnGet_INIFile(), cConf_INIBatch_Section, cConf_BatchMailBackSpecKey)) = "" Then
            ReportRunner.bNumberMailFiles = False
            Exit Sub
        Else
            ReportRunner.bNumberMailFiles = True
        End If
    End Sub
    ''' <summary>
    ''' FTP counterpart of the mail numbering setup: the counter goes back to zero, and
    ''' bNumberFTPFiles is true only if the FTP backup spec key is non-blank.
    ''' </summary>
    Public Sub jnSet_FTP_FileNumbering()
        ReportRunner.intFTPFileCounter = 0
        If Trim(jnGet_PrefsFromINI(jnGet_INIFile(), cConf_INIBatch_Section, cConf_BatchFTPBackSpecKey)) = "" Then
            ReportRunner.bNumberFTPFiles = False
            Exit Sub
        Else
            ReportRunner.bNumberFTPFiles = True
        End If
    End Sub

    ''' <summary>
    ''' Reads the User1 key of the startup section through jnNotNullString. It pairs with the
    ''' parameters getter below, which reads User2 from the same section.
    ''' </summary>
    Public Function jnGet_OpenSchedulerCommand() As String
        jnGet_OpenSchedulerCommand = jnNotNullString(jnGet_PrefsFromINI(jnGet_INIFile(), cConf_INISection_Startup, cConf_User1_Key))
    End Function
    ''' <summary>
    ''' Reads the User2 key of the startup section the same way, supplying the parameters that go
    ''' with the command above.
    ''' </summary>
    Public Function jnGet_OpenSchedulerParameters() As String
        jnGet_OpenSchedulerParameters = jnNotNullString(jnGet_PrefsFromINI(jnGet_INIFile(), cConf_INISection_Startup, cConf_User2_Key))
    End Function

End Module
