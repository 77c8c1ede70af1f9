' Derives the application's folder and file paths from the root in gRAIDEnvVar and the company
' name. For two product short names it also loads the enterprise viewer's login settings from XML
' files under that root. All results go into shared fields of MyApplication, so jnSetOtherFolders
' must run before any code that reads those paths. It must also run after the splash main form
' exists, because one path takes its file name from that form's bar manager. Marker files under
' the root switch features simply by existing, and plain-text passwords found in the transmitter
' output XML are written back to that file.
Imports System.IO

Namespace My

    Partial Friend Class MyApplication

        Public Sub jnSetOtherFolders()
            ' Path.Combine returns an empty string only when both parts are empty, so the fallback
            ' below applies only when the root and the company name are both empty and a product
            ' short name is set.
            gAppDataFolder = Path.Combine(gRAIDEnvVar, gCompanyName)
            If gAppDataFolder = "" And Trim(My.Application.gProductShortName) <> "" Then
                gAppDataFolder = gAppFolder
                jnFileSystem.CreateDirectory(gRAIDEnvVar, gCompanyName, gAppDataFolder)
            End If
            ' The environment string is appended straight onto the folder name, so an app folder
            ' name "RR" with environment "_TEST" gives the settings folder "RR_TEST" under the
            ' data folder.
            gAppSettingsFolder = Path.Combine(gAppDataFolder, gAppFolderName & gEnvString)
            gAppSettingsTemplateFolder = Path.Combine(gAppSettingsFolder, gTemplateFolderName)
            gAppSettingsDefaultMailFileName = Path.Combine(gAppSettingsFolder, "default.mail")
            ' If BarLayoutFileName is rooted, Path.Combine returns it unchanged, and the settings
            ' folder is ignored.
            gAppSettingsDotNetBarManagerSaveLayoutsFile = Path.Combine(gAppSettingsFolder, gwReportRunnerSplash_MainForm.jnDotNetBarManager.BarLayoutFileName)
            gAppDataBurstingFolder = Path.Combine(gAppDataFolder, gBurstFolderName)
            gAppDataBatchesFolder = Path.Combine(gAppDataFolder, gBatchesFolderName)
            gOutputFolder = Path.Combine(gRAIDEnvVar, "Output")
            gWorkFolder = Path.Combine(gRAIDEnvVar, "Work")
            gArchiveFolder = Path.Combine(gRAIDEnvVar, "Archive")
            ' The flag depends only on whether this marker file exists under the root, not on what
            ' it contains.
            gbArchiveFailureTriggersError = jnFileExists(Path.Combine(gRAIDEnvVar, "Archive_fail_stops_report"))
            If Trim(My.Application.gProductShortName) <> "RPT" Then
                If Trim(gArchiveFolder) = "" Or gArchiveFolder = "" Then
                    jnFileSystem.CreateDirectory(gRAIDEnvVar, "Archive", "") 'Clear Archive - we don't want to use it.
                    jnFileSystem.CreateDirectory(gRAIDEnvVar, "Archive_disable_in_report_runner", "place_holder")
                    jnFileSystem.CreateDirectory(gRAIDEnvVar, "Archive_fail_stops_report", "")
                    gbArchiveFailureTriggersError = False
                End If
            End If
            ' Both sides are upper-cased, so the product short name matches these two values
            ' regardless of case.
            If UCase(gProductShortName) = UCase("ReportCenter") Or UCase(gProductShortName) = UCase("BridgePoint") Then
                gViewerEnterpriseReportsFile = Path.Combine(gRAIDEnvVar, "TransmitterOutput\ReportsTab.xml")
                gViewerEnterpriseUsersFile = Path.Combine(gRAIDEnvVar, "TransmitterOutput\ReportsUsers.xml")
                gViewerEnterpriseADPath = Path.Combine(gRAIDEnvVar, "TransmitterOutput\ADTempDirectory")
                gViewerEnterpriseADFilter = Path.Combine(gRAIDEnvVar, "TransmitterOutput\ADfilter.rrds")
                If Trim(gViewerEnterpriseADFilter) = "" Then
                    gViewerEnterpriseADFilter = ""
                End If
                gViewerEnterpriseADMethod = Path.Combine(gRAIDEnvVar, "TransmitterOutput\ADfilterMethod.rrds")
                If Trim(gViewerEnterpriseADMethod) = "" Then
                    gViewerEnterpriseADMethod = "Full" 'Force it to be "Full".
                End If
                ' The connection string and schema are read only when both XML files exist.
                ' Otherwise they keep their earlier values. The two reads differ only in their
                ' last argument.
                If jnFileExists(My.Application.gViewerEnterpriseReportsFile) And jnFileExists(My.Application.gViewerEnterpriseUsersFile) Then
                    My.Application.gEnterpriseViewerConnectionString = GetXMLValue(GetXMLValue(gViewerEnterpriseReportsFile, "connectionString", gXML_Tabs_Reports, ""), "")
                    My.Application.gEnterpriseViewerSchema = GetXMLValue(GetXMLValue(gViewerEnterpriseReportsFile, "connectionString", gXML_Tabs_Reports, "Rage3DataViewer"), "")
                End If
                ' Each auto-fill flag can only be switched on here, when its setting differs from
                ' its default-on value. Nothing in this method clears it.
                If gEnterpriseViewerAutoFillADID <> gEnterpriseViewerAutoFillADIDDefaultON Then
                    gbADAutoFillID = True
                End If
                If gEnterpriseViewerAutoFillADPW <> gEnterpriseViewerAutoFillADPWDefaultON Then
                    gbADAutoFillPW = True
                End If
                ' Only an LMODE that equals the AD type after trimming selects AD login. Any other
                ' value, including a missing one, falls through to the user/password branch.
                If Trim(GetXMLValue(Path.Combine(gRAIDEnvVar, gTransmitterOutputXMLFile), "LMODE", gLoginEnterprise, "")) = gLoginEnterprise_TYPEAD Then
                    gViewerEnterprise_LMODE = gLoginEnterprise_TYPEAD
                    gViewerEnterprise_LSERVER = GetXMLValue(Path.Combine(gRAIDEnvVar, gTransmitterOutputXMLFile), "LSERVER", gLoginEnterprise, "")
                    gViewerEnterprise_LBASE_DN = GetXMLValue(Path.Combine(gRAIDEnvVar, gTransmitterOutputXMLFile), "LBASE_DN", gLoginEnterprise, "")
                    ' LPORT is taken only when it holds a number; an empty or non-numeric value
                    ' leaves the previous port in place.
                    Dim lPort As Integer
                    If Integer.TryParse(Trim(GetXMLValue(Path.Combine(gRAIDEnvVar, gTransmitterOutputXMLFile), "LPORT", gLoginEnterprise, "")), lPort) Then
                        gViewerEnterprise_LPORT = lPort
                    End If
                    gViewerEnterprise_LID = GetXMLValue(Path.Combine(gRAIDEnvVar, gTransmitterOutputXMLFile), "LID", gLoginEnterprise, "")
                    gViewerEnterprise_LPW = GetXMLValue(Path.Combine(gRAIDEnvVar, gTransmitterOutputXMLFile), "LPW", gLoginEnterprise, "")
                    ' Left returns the whole string when it is shorter than seven characters, so
                    ' short passwords go to the write-back branch.
                    If Trim(Left(gViewerEnterprise_LPW, 7)) = "ENCODED" Then
                        gViewerEnterprise_LPW = gFunctions.Encode(GetXMLValue(Path.Combine(gRAIDEnvVar, gTransmitterOutputXMLFile), "LPW", gLoginEnterprise, ""))
                    Else
                        ' In this branch the field keeps the plain value just read, while the file
                        ' itself is rewritten with the encode flag set.
                        gFunctions.SetXMLValue(Path.Combine(gRAIDEnvVar, gTransmitterOutputXMLFile), "LPW", gViewerEnterprise_LPW, True) 'Encode plain text passwords.
                    End If
                    gViewerEnterprise_LUPN_DOMAIN = GetXMLValue(Path.Combine(gRAIDEnvVar, gTransmitterOutputXMLFile), "LUPN_DOMAIN", gLoginEnterprise, "")
                Else
                    gViewerEnterprise_LMODE = gLoginEnterprise_TYPEUP
                    gViewerEnterprise_ADID = GetXMLValue(Path.Combine(gRAIDEnvVar, gTransmitterOutputXMLFile), "ADID", gLoginEnterprise, "")
                    If UCase(gViewerEnterprise_ADID) = "" Then
                        gViewerEnterprise_ADID = ""
                    End If
                    gViewerEnterprise_ADPW = GetXMLValue(Path.Combine(gRAIDEnvVar, gTransmitterOutputXMLFile), "ADPW", gLoginEnterprise, "")
                    ' An empty ADPW is left empty and is not written back to the file.
                    If UCase(gViewerEnterprise_ADPW) = "" Then
                        gViewerEnterprise_ADPW = ""
                    ElseIf Trim(Left(gViewerEnterprise_ADPW, 7)) = "ENCODED" Then
                        gViewerEnterprise_ADPW = gFunctions.Encode(GetXMLValue(Path.Combine(gRAIDEnvVar, gTransmitterOutputXMLFile), "ADPW", gLoginEnterprise, ""))
                    Else
                        gFunctions.SetXMLValue(Path.Combine(gRAIDEnvVar, gTransmitterOutputXMLFile), "ADPW", gViewerEnterprise_ADPW, True) 'Encode plain text passwords.
                    End If
                End If
                ' The AD path must be a leading substring of the reports file path, compared
                ' case-sensitively, for this flag to be set. The flag is never reset here.
                If Trim(gViewerEnterpriseADPath) <> "" And Trim(gViewerEnterpriseReportsFile) <> "" And gViewerEnterpriseADPath = Left(gViewerEnterpriseReportsFile, Len(gViewerEnterpriseADPath)) Then
                    gbViewerEnterpriseUsesActiveDirectory = True
                End If
            End If
            ' This runs for every product and uses gFileExists, not the jnFileExists used above.
            gIsSMSAuthorized = gFileExists(Path.Combine(gRAIDEnvVar, gSMSAuthorized))
        End Sub

    End Class

End Namespace
