' Builds the file paths that report output is written to for each delivery channel, mostly as
' names under the unique temp folder that start with "M_". The functions read module state set
' elsewhere: the burst value, the date-time stamps, the mail override extension, the numbering
' flags and counters, and vOutputFile. When vOutputFile is set, it replaces the derived name. The
' mail and FTP numbering counters go up on each numbered call, so the order of calls decides the
' numbers. Option Compare Text makes every string comparison here case-insensitive.
Option Compare Text

Partial Module ReportRunner

    Private Function jnProcessMailOutputFileName(ByVal strReportFileName As String, ByVal strFileExtension As String, ByVal strFormatType As String) As String
        Dim strOutputFileName As String
        strOutputFileName = ""
        strOutputFileName = xFS.BuildPath(jnGlobals.gTempFolderUnique, "M_")
        ' When the format type matches this resource string, the name is the base name plus one of
        ' two resource suffixes, chosen by gCrystalSP5OrLater. The image folder in jnMail is set
        ' to the same base plus "_files". Counter, stamp, cleaning and extension apply only in the
        ' other branch.
        If LCase(strFormatType) = Singletons.StringResources.GetString(431479) Then
            If jnGlobals.gCrystalSP5OrLater Then
                jnMail.strTempDirectoryForAutoHTMLImages = strOutputFileName & xFS.GetBaseName(strReportFileName) & "_files"
                strOutputFileName = strOutputFileName & xFS.GetBaseName(strReportFileName) & Singletons.StringResources.GetString(745305)
            Else
                jnMail.strTempDirectoryForAutoHTMLImages = strOutputFileName & xFS.GetBaseName(strReportFileName) & "_files"
                strOutputFileName = strOutputFileName & xFS.GetBaseName(strReportFileName) & Singletons.StringResources.GetString(745328)
            End If
        Else
            If bNumberMailFiles Then
                ' The counter is incremented before it is used, so the first numbered file gets 1,
                ' and the value carries across calls.
                intMailFileCounter = intMailFileCounter + 1
                strOutputFileName = strOutputFileName & getCount(intMailFileCounter) & "_"
            End If
            strOutputFileName = xFS.BuildPath(strOutputFileName, xFS.GetBaseName(strReportFileName))    ' cut off any extension with that
            ' The stamp is added only when it is not blank after trimming.
            If Trim(jnstrMailDateTimeStamp) <> "" Then strOutputFileName = strOutputFileName & "_" & jnstrMailDateTimeStamp
            ' The name is cleaned before the extension is added, so the extension never passes
            ' through cleanFileName.
            strOutputFileName = cleanFileName(strOutputFileName)

            ' When the override extension matches this resource string, no extension is added.
            If Not jnstrMailOverrideExtension = Singletons.StringResources.GetString(47448) Then
                strOutputFileName = strOutputFileName & "." & strFileExtension
            End If
        End If
        ' Any non-default vOutputFile discards the name built above, including the suffix from the
        ' first branch, and keeps only its file-name part after the temp folder and "M_". The
        ' image folder set earlier is left as it was.
        If Trim(vOutputFile) <> Singletons.StringResources.GetString(713764) Then
            Dim bFoundPath As Boolean = ReportRunner.jnJNRRLogFileUpdate("/report_path=" & vOutputFile)
            strOutputFileName = jnGlobals.gTempFolderUnique & "M_" & xFS.GetFileName(Trim(vOutputFile))
            strOutputFileName = cleanFileName(strOutputFileName)
        End If
        Return strOutputFileName
    End Function

    Private Function jnProcessSMSOutputFileName(ByVal strTempFileName As String, ByVal strFileExtension As String) As String
        ' The temp name is used exactly as given, with no counter, stamp or cleaning.
        jnProcessSMSOutputFileName = xFS.BuildPath(jnGlobals.gTempFolderUnique, "M_") & strTempFileName & "." & strFileExtension
    End Function

    Private Function jnProcessPDFBoardOutputFileName(ByVal strTempFileName As String, ByVal strFileExtension As String) As String
        ' Unlike the function above, only the base name of the temp name is kept before the
        ' extension.
        jnProcessPDFBoardOutputFileName = xFS.BuildPath(jnGlobals.gTempFolderUnique, "M_") & xFS.GetBaseName(strTempFileName) & "." & strFileExtension
    End Function

    Private Function jnProcessFTPOutputFileName(ByVal strReportFileName As String, ByVal strFileExtension As String) As String
        Dim strOutputFileName As String
        strOutputFileName = ""
        strOutputFileName = xFS.BuildPath(jnGlobals.gTempFolderUnique, "M_")
        If bNumberFTPFiles Then
            intFTPFileCounter = intFTPFileCounter + 1
            strOutputFileName = strOutputFileName & getCount(intFTPFileCounter) & "_"
        End If
        strOutputFileName = xFS.BuildPath(strOutputFileName, xFS.GetBaseName(strReportFileName))
        ' Val gives 0 for non-numeric text, so only a numeric burst above 1 adds a suffix: "3"
        ' becomes "_3", while "1" or "abc" adds nothing.
        If Val(Trim(vBurstValue)) > 1 Then strOutputFileName = strOutputFileName & "_" & vBurstValue
        If Trim(jnstrFTPDateTimeStamp) <> "" Then strOutputFileName = strOutputFileName & "_" & jnstrFTPDateTimeStamp
        ' The override path ignores the counter, burst and stamp and adds no extension. Each path
        ' passes through UploadFileNameFinisher with its own flag key.
        If Trim(vOutputFile) <> Singletons.StringResources.GetString(713764) Then
            Dim bFoundPath As Boolean = ReportRunner.jnJNRRLogFileUpdate("/report_path=" & vOutputFile)
            strOutputFileName = jnGlobals.gTempFolderUnique & "M_" & xFS.GetFileName(Trim(vOutputFile))
            strOutputFileName = cleanFileName(strOutputFileName)
            strOutputFileName = Singletons.UploadFileNameFinisher.Apply(strOutputFileName, Singletons.IntConstants.GetFlag(165456) <> 0)
            jnProcessFTPOutputFileName = strOutputFileName
        Else
            strOutputFileName = cleanFileName(strOutputFileName)
            strOutputFileName = Singletons.UploadFileNameFinisher.Apply(strOutputFileName, Singletons.IntConstants.GetFlag(165460) <> 0)
            ' This uses the same mail override extension rule as the mail function.
            If jnstrMailOverrideExtension = Singletons.StringResources.GetString(47448) Then
                jnProcessFTPOutputFileName = strOutputFileName
            Else
                jnProcessFTPOutputFileName = strOutputFileName & "." & strFileExtension
            End If
        End If
        Return jnProcessFTPOutputFileName
    End Function


    ''' <summary>
    ''' This follows the FTP rules without numbering or a date stamp, and it reads its own pair of
    ''' finisher flags.
    ''' </summary>
    Private Function jnProcessSharepointOutputFileName(ByVal strReportFileName As String, ByVal strFileExtension As String) As String
        Dim strOutputFileName As String
        strOutputFileName = ""
        strOutputFileName = xFS.BuildPath(jnGlobals.gTempFolderUnique, "M_")
        strOutputFileName = xFS.BuildPath(strOutputFileName, xFS.GetBaseName(strReportFileName))
        If Val(Trim(vBurstValue)) > 1 Then strOutputFileName = strOutputFileName & "_" & vBurstValue
        If Trim(vOutputFile) <> Singletons.StringResources.GetString(713764) Then
            ReportRunner.jnJNRRLogFileUpdate("/report_path=" & vOutputFile)
            strOutputFileName = jnGlobals.gTempFolderUnique & "M_" & xFS.GetFileName(Trim(vOutputFile))
            strOutputFileName = cleanFileName(strOutputFileName)
            strOutputFileName = Singletons.UploadFileNameFinisher.Apply(strOutputFileName, Singletons.IntConstants.GetFlag(165476) <> 0)
            jnProcessSharepointOutputFileName = strOutputFileName
        Else
            strOutputFileName = cleanFileName(strOutputFileName)
            strOutputFileName = Singletons.UploadFileNameFinisher.Apply(strOutputFileName, Singletons.IntConstants.GetFlag(165480) <> 0)
            If jnstrMailOverrideExtension = Singletons.StringResources.GetString(47448) Then
                jnProcessSharepointOutputFileName = strOutputFileName
            Else
                jnProcessSharepointOutputFileName = strOutputFileName & "." & strFileExtension
            End If
        End If
        Return jnProcessSharepointOutputFileName
    End Function

    Private Function jnProcessTwitterOutputFileName(ByVal strTempFileName As String, ByVal strFileExtension As String) As String
        jnProcessTwitterOutputFileName = xFS.BuildPath(jnGlobals.gTempFolderUnique, "M_") & strTempFileName & "." & strFileExtension
    End Function

    ''' <summary>
    ''' Rebuilds the path in the input file's own folder, putting "M_" before the base name, then
    ''' the burst suffix, then the file stamp, then the original extension.
    ''' </summary>
    Private Function jnProcessOutputFileName(ByVal strFileNameIn As String) As String
        Dim strFullFilePath As String = strFileNameIn
        ' The extension is read from the input path before renaming; it is blanked when the
        ' override matches.
        Dim strDestinationExtension As String = xFS.GetExtensionName(strFullFilePath)
        If jnstrMailOverrideExtension = Singletons.StringResources.GetString(47448) Then strDestinationExtension = ""

        If Val(Trim(vBurstValue)) > 1 Then
            strFullFilePath = xFS.GetParentFolderName(strFullFilePath) & "M_" & xFS.GetBaseName(strFullFilePath) & "_" & vBurstValue & jnstrFileDateTimeStamp & strDestinationExtension
        Else
            strFullFilePath = xFS.GetParentFolderName(strFullFilePath) & "M_" & xFS.GetBaseName(strFullFilePath) & jnstrFileDateTimeStamp & strDestinationExtension
        End If

        ' Compares the last N characters, where N comes from this flag, with a resource string.
        ' When they differ, the step logs a message and replaces every occurrence of that string
        ' in the path with "M_"; otherwise it logs a different message.
        If Right(strFullFilePath, Singletons.IntConstants.GetFlag(165552)) <> Singletons.StringResources.GetString(11536) Then
            Dim bLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(745653))
            strFullFilePath = Replace(strFullFilePath, Singletons.StringResources.GetString(11536), "M_")
        Else
            Dim bLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(745750))
        End If

        ' vOutputFile applies only when the trimmed web portal user name equals this resource
        ' string. It is then used whole as the path, not moved into the temp folder; any other
        ' user name only logs a message.
        If Trim(strWebPortalUserName) = Singletons.StringResources.GetString(573) Then
            If Trim(vOutputFile) <> Singletons.StringResources.GetString(713764) Then
                ReportRunner.jnJNRRLogFileUpdate("/report_path=" & vOutputFile)
                strFullFilePath = Trim(vOutputFile)
            End If
        Else
            Dim bLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(745867))
        End If

        ' Every result is cleaned, whether it was derived or overridden.
        strFullFilePath = cleanFileName(strFullFilePath)
        Return strFullFilePath
    End Function

End Module
