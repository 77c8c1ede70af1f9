Imports Singletons

Partial Module jnINIBatch

    ''' <summary>
    ''' Returns the read value only when it matches resource 40149, and an empty string in every
    ''' other case, so callers only ever see "" or that one value.
    ''' </summary>
    Friend Function jnINICheckForPDFReportBookmarkIDs() As String
        Dim INIFilePath As String = InstanceHolder0213.jnFileWithExtension("")

        Dim CheckForPDFReportBookmarkIDs As String = ""
        ' The settings file is read only when the path differs from the empty string. Otherwise
        ' the function returns "" without any read or log.
        If SelfHolder0193.Compare(INIFilePath,
                                  "",
                                  IntConstants.GetFlag(147924) <> 0) <> 0 Then
            CheckForPDFReportBookmarkIDs = Marker0202.GetTypeName(SelfHolder0773.FormatValues(IniReader.jnIniFileRead(INIFilePath,
                                                                                                                      StringResources.GetString(214276),
                                                                                                                      StringResources.GetString(629739),
                                                                                                                      StringResources.GetString(205504))))
            If SelfHolder0193.Compare(CheckForPDFReportBookmarkIDs,
                                      StringResources.GetString(40149),
                                      IntConstants.GetFlag(147928) <> 0) = 0 Then
                Dim logResult As Boolean = SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(629780),
                                                                                               CheckForPDFReportBookmarkIDs))
            Else
                ' A non-matching value is cleared, so callers treat it the same as the path being
                ' empty.
                CheckForPDFReportBookmarkIDs = ""
            End If
        End If

        Return CheckForPDFReportBookmarkIDs
    End Function

    ''' <summary>
    ''' Uses the same section and default arguments as the bookmark ID check. Only the key and the
    ''' log message differ.
    ''' </summary>
    Friend Function jnINICheckForPDFDeleteAllSubBookmarks() As String
        Dim INIFilePath As String = InstanceHolder0213.jnFileWithExtension("")

        Dim CheckForPDFDeleteAllSubBookmarks As String = ""
        If SelfHolder0193.Compare(INIFilePath,
                                  "",
                                  IntConstants.GetFlag(147932) <> 0) <> 0 Then
            CheckForPDFDeleteAllSubBookmarks = Marker0202.GetTypeName(SelfHolder0773.FormatValues(IniReader.jnIniFileRead(INIFilePath,
                                                                                                                          StringResources.GetString(214276),
                                                                                                                          StringResources.GetString(629873),
                                                                                                                          StringResources.GetString(205504))))
            If SelfHolder0193.Compare(CheckForPDFDeleteAllSubBookmarks,
                                      StringResources.GetString(40149),
                                      IntConstants.GetFlag(147936) <> 0) = 0 Then
                SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(629922),
                                                                    CheckForPDFDeleteAllSubBookmarks))
            Else
                ' A non-matching value is cleared, as in the bookmark ID check.
                CheckForPDFDeleteAllSubBookmarks = ""
            End If
        End If

        Return CheckForPDFDeleteAllSubBookmarks
    End Function

End Module
