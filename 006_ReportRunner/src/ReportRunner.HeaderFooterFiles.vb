' Stages a batch's footer banner, header logo and batch INI file in two hops. The first function
' finds the batch's home folder under the batch root and copies whichever of those files exist
' into the matching subfolder of the progress folder. The second function takes them from that
' same progress subfolder and copies them beside an event server file, skipping any whose MD5
' checksum already matches there. Both functions derive the progress subfolder by replacing
' whichever known root appears in the batch file's folder (batch, INI, archive, failed, parent
' archive, parent failed), so they agree only when given the same batch file name. Errors are
' written to dbg rather than returned, and both functions return True whenever they return.
Imports System.IO
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Xml
Imports System.DirectoryServices.AccountManagement
Imports System.DirectoryServices
Imports System.Security.Cryptography
Imports Newtonsoft.Json
Imports System.Reflection
Imports System.Data.SqlClient
Imports jnDataTableNameSpace
Imports Microsoft.Win32

Partial Module ReportRunner

    ''' <summary>
    ''' Copies each of the three files that exists in the batch's home folder into its progress
    ''' subfolder. strBatchFileName must contain a backslash: with none, InStrRev gives 0 and Left
    ''' gets length -1, which raises an exception outside every Try.
    ''' </summary>
    Friend Function jnCopyBatchHeaderFooterAndINIFilesToTemp(ByVal strBatchFileName As String, ByVal strToTempXMLFileName As String) As Boolean

        jnCopyBatchHeaderFooterAndINIFilesToTemp = False

        Dim jb As Boolean

        Dim strBatchDefaultSourceFile As String
        Dim strXMLDefaultSourceFile As String

        ' Takes the batch file's folder without its trailing backslash and removes each known root
        ' from it, leaving only the subfolder part. That part is then re-rooted under
        ' gstrBATCH_FILE_PATH, so a batch picked up from an archive or failed folder still reads
        ' its files from the matching folder of the live batch tree.
        strBatchDefaultSourceFile = Left(strBatchFileName, InStrRev(strBatchFileName, "\") - 1)
        strBatchDefaultSourceFile = Replace(strBatchDefaultSourceFile, gstrBATCH_FILE_PATH, "")
        strBatchDefaultSourceFile = Replace(strBatchDefaultSourceFile, gstrINI_FILE_PATH, "")
        strBatchDefaultSourceFile = Replace(strBatchDefaultSourceFile, gstrBATCH_ARCHIVE_FILE_PATH, "")
        strBatchDefaultSourceFile = Replace(strBatchDefaultSourceFile, gstrBATCH_FAILED_FILE_PATH, "")
        strBatchDefaultSourceFile = Replace(strBatchDefaultSourceFile, gstrPARENT_BATCH_ARCHIVE_FILE_PATH, "")
        strBatchDefaultSourceFile = Replace(strBatchDefaultSourceFile, gstrPARENT_BATCH_FAILED_FILE_PATH, "")
        strBatchDefaultSourceFile = gstrBATCH_FILE_PATH & strBatchDefaultSourceFile & "\"

        ' The XML file's folder, trailing backslash kept; below it serves only as the place to
        ' compare batch.ini against.
        strXMLDefaultSourceFile = Left(strToTempXMLFileName, InStrRev(strToTempXMLFileName, "\"))

        Dim strBatchDefaultSourceFileUC As String
        Dim strXMLDefaultSourceFileUC As String

        strBatchDefaultSourceFileUC = UCase(strBatchDefaultSourceFile)
        strXMLDefaultSourceFileUC = UCase(strXMLDefaultSourceFile)

        Dim strBatchDefaultTempSourceFile As String
        Dim strXMLDefaultTempSourceFile As String

        ' Same root removal as above, except that each root is swapped for the progress root plus
        ' a backslash instead of being dropped. The subfolder under the progress folder therefore
        ' mirrors the one under whichever root held the batch file.
        strBatchDefaultTempSourceFile = Left(strBatchFileName, InStrRev(strBatchFileName, "\") - 1)
        strBatchDefaultTempSourceFile = Replace(strBatchDefaultTempSourceFile, gstrBATCH_FILE_PATH, gstrPROGRESS_BATCH_FILE_PATH & "\")
        strBatchDefaultTempSourceFile = Replace(strBatchDefaultTempSourceFile, gstrINI_FILE_PATH, gstrPROGRESS_BATCH_FILE_PATH & "\")
        strBatchDefaultTempSourceFile = Replace(strBatchDefaultTempSourceFile, gstrBATCH_ARCHIVE_FILE_PATH, gstrPROGRESS_BATCH_FILE_PATH & "\")
        strBatchDefaultTempSourceFile = Replace(strBatchDefaultTempSourceFile, gstrBATCH_FAILED_FILE_PATH, gstrPROGRESS_BATCH_FILE_PATH & "\")
        strBatchDefaultTempSourceFile = Replace(strBatchDefaultTempSourceFile, gstrPARENT_BATCH_ARCHIVE_FILE_PATH, gstrPROGRESS_BATCH_FILE_PATH & "\")
        strBatchDefaultTempSourceFile = Replace(strBatchDefaultTempSourceFile, gstrPARENT_BATCH_FAILED_FILE_PATH, gstrPROGRESS_BATCH_FILE_PATH & "\")

        strXMLDefaultTempSourceFile = Left(strToTempXMLFileName, InStrRev(strToTempXMLFileName, "\") - 1) & "\"

        ' Keeps the mapped batch folder, so each batch copies into its matching subfolder of the
        ' progress folder, while the XML value points at the root of the progress folder.
        strBatchDefaultTempSourceFile = strBatchDefaultTempSourceFile & "\"
        strXMLDefaultTempSourceFile = gstrPROGRESS_BATCH_FILE_PATH & "\"

        Dim strBatchDefaultTempSourceFileUC As String
        Dim strXMLDefaultTempSourceFileUC As String

        strBatchDefaultTempSourceFileUC = UCase(strBatchDefaultTempSourceFile)
        strXMLDefaultTempSourceFileUC = UCase(strXMLDefaultTempSourceFile)

        Dim errCount As Integer


        errCount = 0
        ' copy the _FOOTER_BANNER.html file if it exists
        Try
            errCount = 0
again1:
            errCount = errCount + 1
            ' A batch without this file is simply skipped, so a missing banner causes no error.
            If FileLib.jfFileFileExistsUC(UCase(strBatchDefaultSourceFile & "\" & gstrFOOTER_BANNER_FILE)) Then
                jb = FileLib.jfFileCopy(strBatchDefaultSourceFile & "\" & gstrFOOTER_BANNER_FILE, strBatchDefaultTempSourceFile & "\" & gstrFOOTER_BANNER_FILE)
            End If
        Catch ex As Exception
            ' A failed copy is logged and the loading timer on frmRunReportOptions is stopped.
            ' Each file has its own Try, so the next file is still attempted.
            dbg("Error in jnCopyBatchHeaderFooterAndINIFilesToTemp copying the _FOOTER_BANNER.html file: " & Devart.jdDevart.jfGetExceptionMessage(ex))
            frmRunReportOptions.tmrLoading.Stop()
        End Try


        ' copy the _HEADER_LOGO.jpg file if it exists
        Try
            errCount = 0
again9:
            errCount = errCount + 1
            If FileLib.jfFileFileExistsUC(UCase(strBatchDefaultSourceFile & "\" & gstrHEADER_LOGO_FILE)) Then
                jb = FileLib.jfFileCopy(strBatchDefaultSourceFile & "\" & gstrHEADER_LOGO_FILE, strBatchDefaultTempSourceFile & "\" & gstrHEADER_LOGO_FILE)
            End If
        Catch ex As Exception
            dbg("Error in jnCopyBatchHeaderFooterAndINIFilesToTemp copying the _HEADER_LOGO.jpg file: " & Devart.jdDevart.jfGetExceptionMessage(ex))
            frmRunReportOptions.tmrLoading.Stop()
        End Try

        ' copy the batch.INI file if it exists and its contents differ from the one beside the XML file
        Try
            errCount = 0
again3:
            errCount = errCount + 1
            If FileLib.jfFileFileExistsUC(UCase(strBatchDefaultSourceFile & "\" & gstrBATCH_INI_FILE)) Then
                ' Only an INI whose checksum differs from the batch.ini in the XML file's folder
                ' is staged; an identical INI is not copied.
                If FileLib.jfFileMD5Checksum(strBatchDefaultSourceFile & "\" & gstrBATCH_INI_FILE) <> FileLib.jfFileMD5Checksum(strXMLDefaultSourceFile & "\" & gstrBATCH_INI_FILE) Then
                    jb = FileLib.jfFileCopy(strBatchDefaultSourceFile & "\" & gstrBATCH_INI_FILE, strBatchDefaultTempSourceFile & "\" & gstrBATCH_INI_FILE)
                End If
            End If
        Catch ex As Exception
            dbg("Error in jnCopyBatchHeaderFooterAndINIFilesToTemp copying the Batch.ini file: " & Devart.jdDevart.jfGetExceptionMessage(ex))
            frmRunReportOptions.tmrLoading.Stop()
        End Try

        ' The result is True whatever happened, and jb is never read, so callers cannot detect a
        ' failed copy from this value; failures show only in the dbg log.
        Return True

    End Function


    ''' <summary>
    ''' Delivers the staged files from the batch's progress subfolder to the folder of
    ''' strEventServerFileName. Each file that is missing there, or whose MD5 differs from the
    ''' progress copy, is copied with overwrite. The order is fixed: INI, then footer banner, then
    ''' header logo. All three share one Try, so an exception on an earlier file skips the later
    ''' ones. Unlike the temp-copy function, the loading timer is not stopped here.
    ''' </summary>
    Friend Function jnMoveBatchHeaderFooterAndINIFilesToEventServer(ByVal strBatchFileName As String, ByVal strEventServerFileName As String) As Boolean

        jnMoveBatchHeaderFooterAndINIFilesToEventServer = False

        Dim jb As Boolean

        Dim strBatchDefaultTempSourceFile As String
        Dim strEventServerDefaultSourceFile As String

        ' Rebuilds the progress subfolder exactly as jnCopyBatchHeaderFooterAndINIFilesToTemp
        ' does. For the same strBatchFileName, this function therefore reads from the folder that
        ' one copied into.
        strBatchDefaultTempSourceFile = Left(strBatchFileName, InStrRev(strBatchFileName, "\") - 1)
        strBatchDefaultTempSourceFile = Replace(strBatchDefaultTempSourceFile, gstrBATCH_FILE_PATH, gstrPROGRESS_BATCH_FILE_PATH & "\")
        strBatchDefaultTempSourceFile = Replace(strBatchDefaultTempSourceFile, gstrINI_FILE_PATH, gstrPROGRESS_BATCH_FILE_PATH & "\")
        strBatchDefaultTempSourceFile = Replace(strBatchDefaultTempSourceFile, gstrBATCH_ARCHIVE_FILE_PATH, gstrPROGRESS_BATCH_FILE_PATH & "\")
        strBatchDefaultTempSourceFile = Replace(strBatchDefaultTempSourceFile, gstrBATCH_FAILED_FILE_PATH, gstrPROGRESS_BATCH_FILE_PATH & "\")
        strBatchDefaultTempSourceFile = Replace(strBatchDefaultTempSourceFile, gstrPARENT_BATCH_ARCHIVE_FILE_PATH, gstrPROGRESS_BATCH_FILE_PATH & "\")
        strBatchDefaultTempSourceFile = Replace(strBatchDefaultTempSourceFile, gstrPARENT_BATCH_FAILED_FILE_PATH, gstrPROGRESS_BATCH_FILE_PATH & "\")
        strBatchDefaultTempSourceFile = strBatchDefaultTempSourceFile & "\"

        ' The event server folder keeps its trailing backslash, so the file names below are
        ' appended to it directly.
        strEventServerDefaultSourceFile = Left(strEventServerFileName, InStrRev(strEventServerFileName, "\"))

        Dim strBatchDefaultTempSourceFileUC As String
        Dim strEventServerDefaultSourceFileUC As String

        strBatchDefaultTempSourceFileUC = UCase(strBatchDefaultTempSourceFile)
        strEventServerDefaultSourceFileUC = UCase(strEventServerDefaultSourceFile)

        Dim strFooterBannerFile As String
        Dim strBatchINIFile As String
        Dim strHeaderLogoFile As String

        strFooterBannerFile = strEventServerDefaultSourceFile & gstrFOOTER_BANNER_FILE

        strBatchINIFile = strEventServerDefaultSourceFile & gstrBATCH_INI_FILE

        strHeaderLogoFile = strEventServerDefaultSourceFile & gstrHEADER_LOGO_FILE

        Dim errCount As Integer

        errCount = 0
again1:
        Try
            ' copy the batch INI file to the event server if it is missing there or differs
            If FileLib.jfFileFileExistsUC(UCase(strBatchINIFile)) Then
                ' Checksums decide whether to copy, so an identical file already on the event
                ' server is left untouched. The source is the uppercased path; Windows file names
                ' are case-insensitive, so it names the same file.
                If Not FileLib.jfFileMD5Checksum(strBatchINIFile) = FileLib.jfFileMD5Checksum(strBatchDefaultTempSourceFileUC & gstrBATCH_INI_FILE) Then
                    jb = FileLib.jfFileCopyOverWrite(strBatchDefaultTempSourceFileUC & gstrBATCH_INI_FILE, strBatchINIFile)
                End If
            Else
                ' No file exists at the event server yet, so the progress copy is taken without
                ' any comparison.
                jb = FileLib.jfFileCopyOverWrite(strBatchDefaultTempSourceFileUC & gstrBATCH_INI_FILE, strBatchINIFile)
            End If

            ' copy the _FOOTER_BANNER.html file to the event server if it is missing there or differs
            If FileLib.jfFileFileExistsUC(UCase(strFooterBannerFile)) Then
                If Not FileLib.jfFileMD5Checksum(strFooterBannerFile) = FileLib.jfFileMD5Checksum(strBatchDefaultTempSourceFileUC & gstrFOOTER_BANNER_FILE) Then
                    jb = FileLib.jfFileCopyOverWrite(strBatchDefaultTempSourceFileUC & gstrFOOTER_BANNER_FILE, strFooterBannerFile)
                End If
            Else
                jb = FileLib.jfFileCopyOverWrite(strBatchDefaultTempSourceFileUC & gstrFOOTER_BANNER_FILE, strFooterBannerFile)
            End If

First2:
            ' copy the _HEADER_LOGO.jpg file to the event server if it is missing there or differs
            If FileLib.jfFileFileExistsUC(UCase(strHeaderLogoFile)) Then
                If Not FileLib.jfFileMD5Checksum(strHeaderLogoFile) = FileLib.jfFileMD5Checksum(strBatchDefaultTempSourceFileUC & gstrHEADER_LOGO_FILE) Then
                    jb = FileLib.jfFileCopyOverWrite(strBatchDefaultTempSourceFileUC & gstrHEADER_LOGO_FILE, strHeaderLogoFile)
                End If
            Else
                jb = FileLib.jfFileCopyOverWrite(strBatchDefaultTempSourceFileUC & gstrHEADER_LOGO_FILE, strHeaderLogoFile)
            End If
        Catch ex As System.Exception
            ' The error is only logged, and the function still returns True below.
            dbg("Error in jnMoveBatchHeaderFooterAndINIFilesToEventServer movinh the event server Batch.ini, _HEADER_LOGO.jpg, or _FOOTER_BANNER.html files: " & jdDevart.jfGetExceptionMessage(ex))
        End Try

        Return True

    End Function

End Module
