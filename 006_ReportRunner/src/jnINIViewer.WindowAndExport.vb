Partial Module jnINIViewer

    Friend Sub jnCheckForOldUserDataAndMigrateToNewUserBasedINIFile()

    End Sub

    ''' <summary>
    ''' Starts from the cached global, so a missing key keeps whatever the last successful read or
    ''' the built-in default left there.
    ''' </summary>
    Friend Function jnINI_SaveLastViewerWindowSizeAndLocation() As Boolean

        'determine if this INI key is set
        Dim ReturnValue As Boolean = gbINIKey_SaveLastViewerWindowSizeAndLocation

        ' The free edition returns the fixed default before any file is read, so user edits to the
        ' file have no effect there.
        If gbIsFreeEdition Then Return gbINIKey_SaveLastViewerWindowSizeAndLocation

        ' The first read only tests that the key exists; the second parses it. Once parsed, the
        ' global is overwritten, and later calls with the key removed still return that value.
        If SafeStr(General.GetINIKeyData(_strINIHKCUFile2, LCase(gcstrINI_CheckForViewerOptions), gcstrINI_SaveLastViewerWindowSizeAndLocation, False)) <> "" Then
            'this key needs to be overridden by the main report database

            'first set, default to this return value
            ReturnValue = gbINIKey_SaveLastViewerWindowSizeAndLocation

            'switch setting to the INI value if set
            ReturnValue = General.SafeBool(General.GetINIKeyData(_strINIHKCUFile2, LCase(gcstrINI_CheckForViewerOptions), gcstrINI_SaveLastViewerWindowSizeAndLocation, False))

            'set the variable once so we do not need any more INI lookup
            gbINIKey_SaveLastViewerWindowSizeAndLocation = ReturnValue
        End If

        Return ReturnValue

    End Function

    Friend Function jnINI_GetOrSetLastViewerWindowSizeAndLocation(strReportName As String,
                                                                  strGetOrSet As String,
                                                                  strValue As String) As String

        jnINI_GetOrSetLastViewerWindowSizeAndLocation = ""
        ' Only the exact text "True" turns this on. Unlike
        ' jnINI_SaveLastViewerWindowSizeAndLocation, it ignores the cached global and reads the
        ' file on every call.
        If SafeStr(GetINIKeyData(_strINIHKCUFile2, LCase(gcstrINI_CheckForViewerOptions), gcstrINI_SaveLastViewerWindowSizeAndLocation, False)) = "True" Then

            If gbIsFreeEdition Then Return ""

            ' strGetOrSet must match gcstrINI_GetSetting or gcstrINI_SaveSetting; any other value
            ' does nothing and returns "".
            Dim strKey As String = SafeStr(strGetOrSet)

            If strKey = SafeStr(gcstrINI_GetSetting) Then
                'this block is executed when the last report size and location will be determined and returned
                'to set the last report viewer window size and location before a report is displayed in the viewer

                'get the last window size for this report from the INI file
                jnINI_GetOrSetLastViewerWindowSizeAndLocation = SafeStr(GetINIKeyData(_strINIUserFile, gcstrINI_SectionHeading_CommonToExcellent_Options, LCase(gcstrINI_ReportSize_Prefix & strReportName)))
                If SafeStr(jnINI_GetOrSetLastViewerWindowSizeAndLocation) = "" Then
                    jnINI_GetOrSetLastViewerWindowSizeAndLocation = ""
                End If

            ElseIf strKey = SafeStr(gcstrINI_SaveSetting) Then
                'this block is executed when the variable strReportName will be saved to the INI file
                'at the key created by the prefix for the INI file key (gcstrINI_ReportSize_Prefix), and the report name
                'the value of the INI key will be the strValue() variable, which should be set to the likely current size and
                'location of the report viewer window

                'save the latest Window Size and Location to the main INI file
                jnWriteToPrivateProfileString(gcstrINI_SectionHeading_CommonToExcellent_Options, LCase(gcstrINI_ReportSize_Prefix & strReportName), strValue, _strINIUserFile)
            End If

        Else
            jnINI_GetOrSetLastViewerWindowSizeAndLocation = ""
        End If
    End Function

    Friend Function jnINI_CheckForDisableCreateShortcutsInMenu() As Boolean

        'determine if this INI key is set
        Dim ReturnValue As Boolean = gbINIKey_DisableCreateShortcutsInMenu

        If gbIsFreeEdition Then Return gbINIKey_DisableCreateShortcutsInMenu

        If SafeStr(General.GetINIKeyData(_strINIHKCUFile2, LCase(gcstrINI_CheckForViewerOptions), gcstrINI_DisableCreateShortcutsInMenu, False)) <> "" Then
            'this key needs to be overridden by the main report database

            'first set, default to this return value
            ReturnValue = gbINIKey_DisableCreateShortcutsInMenu

            'switch setting to the INI value if set
            ReturnValue = General.SafeBool(General.GetINIKeyData(_strINIHKCUFile2, LCase(gcstrINI_CheckForViewerOptions), gcstrINI_DisableCreateShortcutsInMenu, False))

            'set the variable once so we do not need any more INI lookup
            gbINIKey_DisableCreateShortcutsInMenu = ReturnValue
        End If

        Return ReturnValue

    End Function

    Friend Function jnINI_CheckForEnableEventsProcessing() As Boolean

        Dim ReturnValue As Boolean = False

        Try
            ' The key is read on every call and never cached.
            ReturnValue = General.SafeBool(General.GetINIKeyData(_strINIHKCUFile2, LCase(gcstrINI_CheckForViewerOptions), gcstrINI_EnableEventsProcessing))

            If Not ReturnValue Then
                jnDebugger.WriteDebug("ReportApp101", "Event Processing is disabled")
            Else
                jnDebugger.WriteDebug("ReportApp101", "Event processing is enabled")
            End If
        Catch _Err As Exception
            ' If the read or parse throws, the constant default is returned for this call, and the
            ' key is written as "False" for later reads.
            ReturnValue = SafeBool(cstrDefault_Value_EnableEventsProcessing)
            General.SaveToIni(_strINIHKCUFile2, gcstrINI_CheckForViewerOptions, gcstrINI_EnableEventsProcessing, "False")
            jnDebugger.WriteDebug("ReportApp101", "Event processing is enabled")
        End Try

        Return ReturnValue

    End Function

    Friend Function jnINI_CheckForForceEnd() As Boolean

        ' Neither the free edition nor a cache applies here; the file is read on every call. The
        ' result is True only when SafeBool accepts the stored value as true.
        If SafeBool(GetINIKeyData(_strINIHKCUFile2, LCase(gcstrINI_CheckForViewerOptions), gcstrINI_AlternateForceEndMethod, False)) Then
            'use alternate force end method
            jnDebugger.WriteDebug("ReportApp101", "Uses alternate method to close the report application")

            Return True

        End If
        jnDebugger.WriteDebug("ReportApp101", "Uses standard method to close the report application")
        Return False

    End Function

    Friend Function jnINI_HideExportBrowseButton() As Boolean

        'determine if this INI key is set
        Dim ReturnValue As Boolean = gbINIKey_HideExportBrowseButton

        ' The same pattern as jnINI_SaveLastViewerWindowSizeAndLocation applies: the free edition
        ' keeps the default, and a present key replaces the global.
        If gbIsFreeEdition Then Return gbINIKey_HideExportBrowseButton

        If SafeStr(General.GetINIKeyData(_strINIHKCUFile2, LCase(gcstrINI_CheckForViewerOptions), gcstrINI_HideExportBrowseButton, False)) <> "" Then
            'this key needs to be overridden by the main report database

            'first set, default to this return value
            ReturnValue = gbINIKey_HideExportBrowseButton

            'switch setting to the INI value if set
            ReturnValue = General.SafeBool(General.GetINIKeyData(_strINIHKCUFile2, LCase(gcstrINI_CheckForViewerOptions), gcstrINI_HideExportBrowseButton, False))

            'set the variable once so we do not need any more INI lookup
            gbINIKey_HideExportBrowseButton = ReturnValue
        End If

        Return ReturnValue

    End Function

    Friend Function jnINI_HideExportButtonInExport() As Boolean

        'determine if this INI key is set
        Dim ReturnValue As Boolean = gbINIKey_HideExportButtonInExport

        If gbIsFreeEdition Then Return gbINIKey_HideExportButtonInExport

        If SafeStr(General.GetINIKeyData(_strINIHKCUFile2, LCase(gcstrINI_CheckForViewerOptions), gcstrINI_HideExportButtonInExport, False)) <> "" Then
            'this key needs to be overridden by the main report database

            'first set, default to this return value
            ReturnValue = gbINIKey_HideExportButtonInExport

            'switch setting to the INI value if set
            ReturnValue = General.SafeBool(General.GetINIKeyData(_strINIHKCUFile2, LCase(gcstrINI_CheckForViewerOptions), gcstrINI_HideExportButtonInExport, False))

            'set the variable once so we do not need any more INI lookup
            gbINIKey_HideExportButtonInExport = ReturnValue
        End If

        Return ReturnValue

    End Function

    Friend Function jnINI_DoNotOpenWindowsExplorerAfterExport() As Boolean

        'determine if this INI key is set
        Dim ReturnValue As Boolean = gbINIKey_DoNotOpenWindowsExplorerAfterExportAs

        ' The global and the INI key constant both carry the trailing "As" in their names; they
        ' must stay paired with each other.
        If gbIsFreeEdition Then Return gbINIKey_DoNotOpenWindowsExplorerAfterExportAs

        If SafeStr(General.GetINIKeyData(_strINIHKCUFile2, LCase(gcstrINI_CheckForViewerOptions), gcstrINI_DoNotOpenWindowsExplorerAfterExportAs, False)) <> "" Then
            'this key needs to be overridden by the main report database

            'first set, default to this return value
            ReturnValue = gbINIKey_DoNotOpenWindowsExplorerAfterExportAs

            'switch setting to the INI value if set
            ReturnValue = General.SafeBool(General.GetINIKeyData(_strINIHKCUFile2, LCase(gcstrINI_CheckForViewerOptions), gcstrINI_DoNotOpenWindowsExplorerAfterExportAs, False))

            'set the variable once so we do not need any more INI lookup
            gbINIKey_DoNotOpenWindowsExplorerAfterExportAs = ReturnValue
        End If

        Return ReturnValue

    End Function

End Module
