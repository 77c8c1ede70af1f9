' Resolves viewer and interface settings and the starting folders for the report runner, reading
' each value fresh from the settings INI and then applying edition and licence rules. The free
' edition gets fixed values whatever the INI says. Other editions consult licensee options through
' IsOptionEnabled or GetDefaultLicenseValue, and mostly fall back to the INI value when the option
' is off. The folder functions share one pattern: build a path under AppPath, swap in a
' virtual-store path when permitted, and drop back to the bare folder constant if the result is
' unavailable. jnGetStandardStartingPath chains the group data source, jnGetLastPath and
' gMireNiaFolder as successive fallbacks.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Net.Mail
Imports System.IO
Imports System.Text.RegularExpressions
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar.SuperGrid
Imports DevComponents.DotNetBar.SuperGrid.Style
Imports System.Management
Imports System.Reflection
Imports Microsoft.Win32
Imports System.Security.Cryptography
Imports System.Drawing.Printing

Partial Module jnINIViewer
    ''' <summary>
    ''' The free edition always yields False. Otherwise an enabled licensee option forces False, and
    ''' only a disabled option lets the INI key (default "0", so False) decide. Every branch
    ''' reassigns the result, so the opening read is superseded.
    ''' </summary>
    Friend Function jnINI_DisableUserConfigurationOfViewerAutoClose() As Boolean

        jnINI_DisableUserConfigurationOfViewerAutoClose = CBool(My.Application.jnParseINI(JNSECTIONFILESETTINGS, "DisableUserConfigurationOfViewerAutoClose", "0"))

        If gbIsFreeEdition = True Then
            jnINI_DisableUserConfigurationOfViewerAutoClose = False
        Else
            If IsOptionEnabled(jnGetLicenseeName(), ENABLEDISABLEUSERCONFIG, True) = False Then
                jnINI_DisableUserConfigurationOfViewerAutoClose = CBool(My.Application.jnParseINI(JNSECTIONFILESETTINGS, "DisableUserConfigurationOfViewerAutoClose", "0"))
            Else
                jnINI_DisableUserConfigurationOfViewerAutoClose = False
            End If
        End If

    End Function

    ''' <summary>
    ''' The INI key SetStartZoom, defaulting to JNDEFAULTTRUE, is the base value, and CInt requires
    ''' it to be numeric text.
    ''' </summary>
    Friend Function jnINI_ZoomViewerValue() As Integer

        Dim strInput As String

        jnINI_ZoomViewerValue = CInt(My.Application.jnParseINI(JNSECTIONFILESETTINGS, "SetStartZoom", JNDEFAULTTRUE))

        ' The free edition ignores the INI and always starts at JNDEFAULTTRUE.
        If gbIsFreeEdition = True Then
            jnINI_ZoomViewerValue = JNDEFAULTTRUE
        Else
            strInput = GetDefaultLicenseValue(jnGetLicenseeName(), DEFAULTSTARTZOOM)
            ' A licence value overrides the INI only if it is numeric and passes IsValidZoomValue.
            ' A numeric but invalid value logs a warning and keeps the INI zoom, while non-numeric
            ' or empty text keeps it silently.
            If IsNumeric(strInput) = True Then
                If IsValidZoomValue(CInt(strInput)) = True Then
                    jnINI_ZoomViewerValue = CInt(strInput)
                    If gblnShowAdminModeSettings = True Then jnLog("The Default Start Value has been overridden by the License File.")
                Else
                    jnLog("Unable to parse ZoomViewerValue for Enterprise edition.", jnIfFolderAvailable(gstrNetFolderPath), LogType.WarningMessage, True)
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' Maximising defaults to on through the INI ("1"). The free edition and an enabled
    ''' ENABLEMAXIMISE option both force False, and the latter logs only in admin mode.
    ''' </summary>
    Friend Function jnINI_MaximizeViewerWindow() As Boolean

        jnINI_MaximizeViewerWindow = CBool(My.Application.jnParseINI(JNSECTIONFILESETTINGS, "MaximizeViewerWindow", "1"))

        If gbIsFreeEdition = True Then
            jnINI_MaximizeViewerWindow = False
        Else
            If IsOptionEnabled(jnGetLicenseeName(), ENABLEMAXIMISE, True) = False Then
                jnINI_MaximizeViewerWindow = CBool(My.Application.jnParseINI(JNSECTIONFILESETTINGS, "MaximizeViewerWindow", "1"))
            Else
                jnINI_MaximizeViewerWindow = False
                If gblnShowAdminModeSettings = True Then jnLog("ENABLEMAXIMISE Option causes MaximizeViewerWindow to be False for Enterprise edition.", jnIfFolderAvailable(gstrNetFolderPath))
            End If
        End If

    End Function

    ''' <summary>
    ''' Builds AppPath plus the JNFOLDER_HIGH folder. When jnIsFolderLocationPermitted allows it, a
    ''' non-empty virtual-store equivalent replaces that path.
    ''' </summary>
    Friend Function jnGetHighPath() As String

        jnGetHighPath = jnSTR(AppPath, CRLASHSEPARATOR, JNFOLDER_HIGH)

        If jnIsFolderLocationPermitted() = True Then
            Dim strPath As String

            strPath = GetVirtualStorePath(jnGetHighPath)
            If strPath <> gstrEmpty Then jnGetHighPath = strPath

        End If

        ' Return overrides the value accumulated so far, so an unavailable folder yields the
        ' JNFOLDER_HIGH constant itself rather than the built path.
        If jnIfFolderAvailable(jnGetHighPath) = False Then Return JNFOLDER_HIGH

    End Function

    ''' <summary>
    ''' Same resolution as jnGetHighPath, applied to JNDEFAULTPATH.
    ''' </summary>
    Friend Function jnGetDefaultPath() As String

        jnGetDefaultPath = jnSTR(AppPath, CRLASHSEPARATOR, JNDEFAULTPATH)

        If jnIsFolderLocationPermitted() = True Then
            Dim strPath As String

            strPath = GetVirtualStorePath(jnGetDefaultPath)
            If strPath <> gstrEmpty Then jnGetDefaultPath = strPath

        End If

        If jnIfFolderAvailable(jnGetDefaultPath) = False Then Return JNDEFAULTPATH

    End Function

    ''' <summary>
    ''' Same resolution applied to JNLASTPATH; jnGetStandardStartingPath uses it as its fallback
    ''' when the group folder is unavailable.
    ''' </summary>
    Friend Function jnGetLastPath() As String

        jnGetLastPath = jnSTR(AppPath, CRLASHSEPARATOR, JNLASTPATH)

        If jnIsFolderLocationPermitted() = True Then
            Dim strPath As String

            strPath = GetVirtualStorePath(jnGetLastPath)
            If strPath <> gstrEmpty Then jnGetLastPath = strPath

        End If

        If jnIfFolderAvailable(jnGetLastPath) = False Then Return JNLASTPATH

    End Function

    Friend Function jnGetStandardStartingPath() As String

        Dim strDataSource As String

        'This function returns the last authentic path for the current user.
        'This function is designed to be called at startup or whenever the user logs on to Report Runner Enterprise.
        'Return values are as follows:
        '           1. Net Folder of Free Edition
        '           2. GetLastPath any of which may in turn result in..
        '           3. Network fallback folder.

        If gbIsFreeEdition = True Then Return gMireNiaFolder & CRLASHSEPARATOR & MIRENIAFOLDER_NAME

        jnGetStandardStartingPath = gstrEmpty
        strDataSource = GetGroupDataSource()

        ' The group data source wins whenever its folder is available, regardless of the last
        ' path.
        If jnIfFolderAvailable(strDataSource) = True Then
            'folder is network accessible
            jnGetStandardStartingPath = strDataSource
            If gblnShowAdminModeSettings = True Then jnLog("jnGetStandardStartingPath().1, Use Group/Site Data Source Folder")

        Else
            'Folder is not available
            If gblnShowAdminModeSettings = True Then jnLog("jnGetStandardStartingPath().2.1, Group Data Folder Not Available")
            ' From here the last path stands unless a net folder is defined. With
            ' gstrNetFolderPath empty, it is returned without checking its availability.
            jnGetStandardStartingPath = jnGetLastPath()             'Use last path

            ' The test below is StrSearch of strDataSource against the last path. When it reports
            ' no match, an unavailable last path falls back to gMireNiaFolder.
            If gstrNetFolderPath <> gstrEmpty Then
                'NetFolder is defined.

                If StrSearch(strDataSource, jnGetStandardStartingPath) = False Then
                    'LastPath was not NetFolder-Prefixed

                    If jnIfFolderAvailable(jnGetStandardStartingPath) = False Then
                        'LastPath folder is not available

                        If gblnShowAdminModeSettings = True Then jnLog("jnGetStandardStartingPath().2.2, " & JNMESSAGE_LastFolderUnavailable)
                        ' This returns gMireNiaFolder alone, without the
                        ' MIRENIAFOLDER_NAME suffix the free edition gets.
                        jnGetStandardStartingPath = gMireNiaFolder
                    Else
                        If gblnShowAdminModeSettings = True Then jnLog("jnGetStandardStartingPath().3, Use LastPath")
                    End If
                Else
                    ' On a match the last path is resolved a second time, which gives the same
                    ' result as the earlier call unless folder availability changed in between.
                    jnGetStandardStartingPath = jnGetLastPath()
                End If
            End If
        End If


    End Function

    ''' <summary>
    ''' Here the licence option enables the feature. The free edition and an enabled
    ''' ENABLESAVEPASSWORD both return True, and only a disabled option defers to the INI (default
    ''' "1").
    ''' </summary>
    Friend Function jnINI_SavePassword() As Boolean

        jnINI_SavePassword = CBool(My.Application.jnParseINI(JNSECTIONFILESETTINGS, "EnableSavePassword", "1"))

        If gbIsFreeEdition = True Then
            jnINI_SavePassword = True
        Else
            If IsOptionEnabled(jnGetLicenseeName(), ENABLESAVEPASSWORD, True) = True Then
                jnINI_SavePassword = True
            Else
                jnINI_SavePassword = CBool(My.Application.jnParseINI(JNSECTIONFILESETTINGS, "EnableSavePassword", "1"))
            End If
        End If
    End Function

    ''' <summary>
    ''' The free edition always shows the e-mail button. An enabled DISABLEEMAILBUTTON forces it
    ''' hidden; otherwise the INI key (default "0") decides.
    ''' </summary>
    Friend Function jnINI_HideEmailButton() As Boolean

        jnINI_HideEmailButton = CBool(My.Application.jnParseINI(JNSECTIONFILESETTINGS, "HideEmailButton", "0"))

        If gbIsFreeEdition = True Then
            jnINI_HideEmailButton = False
        Else
            If IsOptionEnabled(jnGetLicenseeName(), DISABLEEMAILBUTTON, True) = False Then
                jnINI_HideEmailButton = CBool(My.Application.jnParseINI(JNSECTIONFILESETTINGS, "HideEmailButton", "0"))
            Else
                jnINI_HideEmailButton = True
                If gblnShowAdminModeSettings = True Then jnLog("DISABLEEMAILBUTTON Option causes HideEmailButton to be True for Enterprise edition.", jnIfFolderAvailable(gstrNetFolderPath))
            End If
        End If
    End Function

    ''' <summary>
    ''' Follows jnINI_HideEmailButton for the settings button, keyed by DISABLEEMAILSETTINGSBUTTON
    ''' and the HideEmailSettingsButton INI entry.
    ''' </summary>
    Friend Function jnINI_HideEmailSettingsButton() As Boolean

        jnINI_HideEmailSettingsButton = CBool(My.Application.jnParseINI(JNSECTIONFILESETTINGS, "HideEmailSettingsButton", "0"))

        If gbIsFreeEdition = True Then
            jnINI_HideEmailSettingsButton = False
        Else
            If IsOptionEnabled(jnGetLicenseeName(), DISABLEEMAILSETTINGSBUTTON, True) = False Then
                jnINI_HideEmailSettingsButton = CBool(My.Application.jnParseINI(JNSECTIONFILESETTINGS, "HideEmailSettingsButton", "0"))
            Else
                jnINI_HideEmailSettingsButton = True
                If gblnShowAdminModeSettings = True Then jnLog("DISABLEEMAILSETTINGSBUTTON Option causes HideEmailSettingsButton to be True for Enterprise edition.", jnIfFolderAvailable(gstrNetFolderPath))
            End If
        End If
    End Function

End Module
