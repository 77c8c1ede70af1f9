' Each function finds the batch INI file, reads one key from the same section with the same
' default, then trims and lowercases it. The value is kept only when it equals one resource
' string, and in that case it is logged. Any other value, or an INI path that comes back empty,
' makes the function return "".
Imports Singletons

Partial Module jnINIBatch

    ''' <summary>
    ''' Returns the trimmed, lowercased INI value only when it matches the accepted resource string.
    ''' An empty path or any other value yields "".
    ''' </summary>
    Friend Function jnINICheckForPDFReportBookmarkIDs() As String
        Dim INIFilePath As String = jnINIBatch.jnINICheckForBatchINIFile("")

        Dim CheckForPDFReportBookmarkIDs As String = ""
        ' When the file lookup returns an empty path, the read is skipped and the initial "" is
        ' returned.
        If CompilerServices.Operators.CompareString(INIFilePath, "", IntConstants.GetFlag(147924) <> 0) <> 0 Then
            CheckForPDFReportBookmarkIDs = LCase(Trim(IniFileAccess.ReadValue(INIFilePath, StringResources.GetString(214276), StringResources.GetString(629739), StringResources.GetString(205504))))
            If CompilerServices.Operators.CompareString(CheckForPDFReportBookmarkIDs, StringResources.GetString(40149), IntConstants.GetFlag(147928) <> 0) = 0 Then
                Dim logResult As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(629780) & CheckForPDFReportBookmarkIDs)
            Else
                ' Clearing the value means callers only ever see the accepted value or "".
                CheckForPDFReportBookmarkIDs = ""
            End If
        End If

        Return CheckForPDFReportBookmarkIDs
    End Function

    ''' <summary>
    ''' Follows the same flow as the bookmark-ID check, but reads a different key from the same
    ''' section with the same default.
    ''' </summary>
    Friend Function jnINICheckForPDFDeleteAllSubBookmarks() As String
        Dim INIFilePath As String = jnINIBatch.jnINICheckForBatchINIFile("")

        Dim CheckForPDFDeleteAllSubBookmarks As String = ""
        If CompilerServices.Operators.CompareString(INIFilePath, "", IntConstants.GetFlag(147932) <> 0) <> 0 Then
            CheckForPDFDeleteAllSubBookmarks = LCase(Trim(IniFileAccess.ReadValue(INIFilePath, StringResources.GetString(214276), StringResources.GetString(629873), StringResources.GetString(205504))))
            If CompilerServices.Operators.CompareString(CheckForPDFDeleteAllSubBookmarks, StringResources.GetString(40149), IntConstants.GetFlag(147936) <> 0) = 0 Then
                ' Logs the accepted value appended to a resource-string prefix.
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(629922) & CheckForPDFDeleteAllSubBookmarks)
            Else
                CheckForPDFDeleteAllSubBookmarks = ""
            End If
        End If

        Return CheckForPDFDeleteAllSubBookmarks
    End Function

End Module
