' Removes stale temporary log files and ages out monthly summary CSV files, and writes the
' program's debug log lines. Option Compare Text makes the string comparisons and InStr searches
' in this file case-insensitive. The cleanup routines report their counts through
' jnJNRRLogFileUpdate, and that function depends on module state: the debug flags, the once-only
' flag for the batch settings message and the last message written. Archive cleanup runs in two
' passes: it moves files older than the current month into the archive folder, then deletes
' archived files past the month limit.
Option Compare Text

Imports System.IO

Partial Module ReportRunner

#Region "Global Subs and Functions"

    Public Sub jnDeleteCleanupOldTempFiles()

        Dim strFileFound As String

        ' Age of a file, taken from its last access time rather than its write time.
        Dim ts As TimeSpan
        Dim lngTotalFileCount As Integer
        Dim lngTotalDeleteCount As Integer
        Dim strTempFiles() As String

        Try

            ' The existence check is on the main temp folder, but the files listed come from the
            ' global settings temp folder.
            If jn.Directories.jnDirectoryExists(jnMainReportRunnerTempFolder) = False Then

            Else
                'you should already have a temp folder from other functions that reference a sub-folder...

                strTempFiles = Directory.GetFiles(gc_oCoreProgramGlobalSettings.gTempFolder)

                For Each strFileFound In strTempFiles

                    'delete files older than DAYS...
                    ts = jnNowRunningTime().Subtract(File.GetLastAccessTime(strFileFound))
                    ' Example: a file last accessed 10.5 days ago, with a keep limit of 7 days,
                    ' passes this check.
                    If ts.TotalDays > nDAYS_ALL_TEMP_FILES_TO_KEEP Then
                        ' InStr returns a position, so any nonzero result counts as True. Only
                        ' names containing the log extension are deleted.
                        If InStr(FileIO.FileSystem.GetFileInfo(strFileFound).Name, gc_FILE_LOG_EXTENSION) Then

                            FileIO.FileSystem.DeleteFile(strFileFound)
                        End If
                    End If

                Next

            End If


        Catch ex As Exception
            jnJNRRLog_Error(ex)
            ' An error in the first pass leaves the sub here, so the second pass and its counts do
            ' not run.
            Exit Sub
        End Try

        lngTotalFileCount = 0
        lngTotalDeleteCount = 0

        Try

            If jn.Directories.jnDirectoryExists(jnMainReportRunnerTempFolder) = False Then

                ' Creating the folder first lets GetFiles below run without a missing-folder
                ' error.
                jnProjectFolderGetMake(jnMainReportRunnerTempFolder)
            End If

            strTempFiles = Directory.GetFiles(jnMainReportRunnerTempFolder)

            For Each strFileFound In strTempFiles
                ' Counts every file in the folder, not only the deleted ones.
                lngTotalFileCount = lngTotalFileCount + 1

                'delete files older than DAYS...
                ts = jnNowRunningTime().Subtract(File.GetLastAccessTime(strFileFound))
                If ts.TotalDays > nDAYS_ALL_TEMP_FILES_TO_KEEP Then
                    If InStr(FileIO.FileSystem.GetFileInfo(strFileFound).Name, gc_FILE_LOG_EXTENSION) Then

                        FileIO.FileSystem.DeleteFile(strFileFound)
                        lngTotalDeleteCount = lngTotalDeleteCount + 1
                    End If
                End If

            Next

            ' The log stays quiet when nothing was deleted.
            If lngTotalDeleteCount > 0 Then
                jnJNRRLogFileUpdate(String.Concat("TotalDeleteCount = ", CStr(lngTotalDeleteCount)))

            End If


            If lngTotalFileCount > 0 Then jnJNRRLogFileUpdate(String.Concat("TotalFileCount = ", CStr(lngTotalFileCount)))

        Catch ex As Exception
            jnJNRRLog_Error(ex)
            Exit Sub
        End Try

    End Sub

    Public Sub jnDeleteCleanupArchiveFiles()
        'Mar 12, 2021

        Dim strFileDirectory As String
        Dim strFileFound As String = ""
        Dim dtCurrentMonth As Date
        Dim strMonthNewestFilesNamed As String
        Dim dteMonthNewestFiles As Date
        Dim lngTotalFilesDeleted As Integer
        Dim strFilesFound() As String
        Dim lngMonthFilesMovedToArchive As Integer
        Dim strArchiveFileDirectory As String

        jnJNRRLogFileUpdate("Cleanup Archive Files")

        strFileDirectory = Path.Combine(gc_oCoreProgramGlobalSettings.gOpsFolder, gc_strOPS_FOLDER_SENT_SUMMARY_FILES)
        strArchiveFileDirectory = Path.Combine(gc_oCoreProgramGlobalSettings.gOpsFolder, gc_strOPS_FOLDER_HIDDEN + gc_strOPS_FOLDER_SENT_SUMMARY_FILES)

        If InStr(UCase(Path.GetFileName(strFileDirectory)), gc_FILE_CSV_EXTENSION) = False Then

            If InStr(UCase(Path.GetFileName(strFileDirectory)), gc_FILE_CSV_EXTENSION) = False Then Exit Sub

        End If

        'make the oldest date for cleanup...
        dtCurrentMonth = New Date(Date.Now.Year, Date.Now.Month, 1)
        ' Builds a month-year name from the first day of this month. For March 2024 this is "3",
        ' the delimiter, then "2024", so it parses the same way as real file names.
        strMonthNewestFilesNamed = dtCurrentMonth.Month & gc_FILE_DELIMITER_CHARACTER & dtCurrentMonth.Year

        jnJNRRLogFileUpdate("Sent MonthNewestFilesNamed (for deleting older than) = " + strMonthNewestFilesNamed)

        strFilesFound = Directory.GetFiles(strFileDirectory)

        lngTotalFilesDeleted = 0

        lngMonthFilesMovedToArchive = 0

        For Each strFileFound In strFilesFound


            If InStr(UCase(strFileFound), UCase(gc_FILE_CSV_EXTENSION)) = 0 Then Continue For

            ' Files without a month-year in the name are never moved or deleted.
            If jnGetMonthYearFromFileName(Path.GetFileName(strFileFound)) = "" Then Continue For 'don't want to delete the stat files unless they have a monthyear in the name...

            'if file is older than last month...
            dteMonthNewestFiles = jnGetMonthYearFromFileName(strMonthNewestFilesNamed)
            ' Any file dated before the current month is archived, so last month's files move as
            ' well.
            If jnGetMonthYearFromFileName(Path.GetFileName(strFileFound)) < dteMonthNewestFiles Then
                '2023-03-19 move to archive folder every year and then delete over a year...

                'move everything to the archive folder...
                Try
                    FileIO.FileSystem.MoveFile(strFileFound, Path.Combine(strArchiveFileDirectory, Path.GetFileName(strFileFound)))

                    lngMonthFilesMovedToArchive = lngMonthFilesMovedToArchive + 1

                Catch exactly As Exception

                    ' A failed move is logged and the loop goes on with the next file.
                    jnJNRRLog_Error(exactly, "Move to archive failed...")

                End Try

            End If

        Next

        jnJNRRLogFileUpdate(String.Concat("Files moved to archive folder = ", CStr(lngMonthFilesMovedToArchive)))


        ' The second pass lists the archive folder again, so it includes the files just moved.
        strFilesFound = Directory.GetFiles(strArchiveFileDirectory)

        jnJNRRLogFileUpdate("Archive Files: " + CStr(strFilesFound.Count))

        For Each strFileFound In strFilesFound

            If InStr(UCase(strFileFound), UCase(gc_FILE_CSV_EXTENSION)) = 0 Then Continue For

            If jnGetMonthYearFromFileName(Path.GetFileName(strFileFound)) = "" Then Continue For 'don't want to delete the stat files unless they have a monthyear in the name...

            'if file is older than last month...
            dteMonthNewestFiles = jnGetMonthYearFromFileName(strMonthNewestFilesNamed)
            ' Example: a January 2023 file against March 2024 is 14 months apart. It is deleted
            ' only if 14 exceeds the month limit.
            If DateDiff(DateInterval.Month, jnGetMonthYearFromFileName(Path.GetFileName(strFileFound)), dteMonthNewestFiles) > gcMonthsBeforeArchiveDeletes Then
                'delete from archive folder if over a year...

                Try
                    ' A failed delete is ignored and is not counted.
                    FileIO.FileSystem.DeleteFile(strFileFound)

                    lngTotalFilesDeleted = lngTotalFilesDeleted + 1

                Catch exactly As Exception

                End Try
            End If

        Next

        jnJNRRLogFileUpdate(String.Concat("TotalFilesDeleted = ", lngTotalFilesDeleted.ToString))
        jnJNRRLogFileUpdate("Cleanup Archive Files Complete")

    End Sub

    Public Function jnJNRRLogFileUpdate(strLogFileLine As String) As Boolean
        'Sept 16, 2021
        Try

            ' With logging off, the function reports success without writing anything.
            If bDebugLogOn = False Then Return gc_BOOLEAN_RETURN_VALUE_TRUE
            If bDebugLogErrorsOnly = True Then
                ' Exit Try jumps past the handler, so in errors-only mode a non-error line is
                ' dropped. The function then returns the default False.
                If InStr(UCase(strLogFileLine), UCase(gc_MSG_BOX_TITLE_ERROR_TEXT)) = 0 Then Exit Try
            End If

            If InStr(strLogFileLine, "Batch INI settings file found") > 0 Then
                ' Writes the batch settings message once per run. Later copies leave by Exit
                ' Function, which returns False.
                If bBatchINISettingsFileFoundShownInLogFile = True Then Exit Function Else bBatchINISettingsFileFoundShownInLogFile = True

            End If


            ' Removing line breaks keeps each message to one log line. The function adds its own
            ' CRLF after each entry.
            strLogFileLine = Replace(strLogFileLine, gc_CRLF, vbNullString)
            If InStr(UCase(strLogFileLine), UCase(":")) > 0 Then strLogFileLine = PadLeft(strLogFileLine, ": ", " ")

            ' A message identical to the previous one is skipped, which prevents back-to-back
            ' repeats.
            If strLogFileLine = strLastLogFileMessage Then Return gc_BOOLEAN_RETURN_VALUE_FALSE

            strLastLogFileMessage = strLogFileLine

            ' Nothing is written unless the log file already exists. This function never creates
            ' it.
            If jnFileExists(strProductLogFileName) = True Then
                jnLogFileInputAppendWithDateTime(strLogFileLine, strProductLogFileName)

                jnLogFileInputAppend(gc_CRLF, strProductLogFileName)

            Else
                Return gc_BOOLEAN_RETURN_VALUE_FALSE
            End If

            Return gc_BOOLEAN_RETURN_VALUE_TRUE

        Catch ex As Exception

            Return gc_BOOLEAN_RETURN_VALUE_FALSE
        End Try

    End Function

    Public Function jnGetTemplateXMLFileName() As String

        ' Folder and file name are joined by plain concatenation, so no path separator is added
        ' between them.
        jnGetTemplateXMLFileName = gc_oCoreProgramGlobalSettings.gAppSettingsTemplateFolder & jnAPP_SETTINGS_TEMPLATE_AND_VERSION_XML_FILE_NAME

    End Function

#End Region

End Module
