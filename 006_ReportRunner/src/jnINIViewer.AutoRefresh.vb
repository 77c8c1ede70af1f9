' Reads the viewer's auto-refresh, alert, zero-record and copy-button options from the reports INI
' file and turns each into the value the viewer uses, writing a normalized value back in the cases
' the code chooses. A pair of routines gets and sets a named viewer setting, either in a per-user
' multi-user file or in the viewer INI, optionally passing it through jn.Security encryption. Each
' option reader first points the shared gstrINIFile at the verified reports INI path, so code that
' uses that global afterwards sees that path. Option Compare Text makes every string comparison
' below ignore letter case, including Select Case ranges.
Option Compare Text

Imports Chilkat
Partial Module jnINIViewer

    ''' <summary>
    ''' Returns 0 for the free edition or for a non-numeric or zero setting. A stored number above
    ''' the allowed cap is written back as the cap, and the cap is returned. Any other number is
    ''' returned as stored, after CInt rounding, so "7.6" gives 8.
    ''' </summary>
    Function jnINI_CheckForMaximumAutoRefreshLimit() As Integer
        gstrINIFile = jnINI_VerifyINIDirectory(Application.StartupPath & jnINI_INI_Reports)
        Dim istrAuto_Refresh_Maximum As String = modFileIO.INIGet(gstrINIFile, jnINI_INISection_Viewer, jnINI_INISetting_Auto_Refresh_Maximum)

        ' OrElse short-circuits, so CInt runs only after IsNumeric has accepted the text. For
        ' example, "abc" returns 0 without converting or writing anything.
        If modMain.gbIsFreeEdition = True OrElse IsNumeric(istrAuto_Refresh_Maximum) = False OrElse CInt(istrAuto_Refresh_Maximum) = 0 Then
            Return 0
        ElseIf IsNumeric(istrAuto_Refresh_Maximum) = True Then
            ' Clamping rewrites the INI, so an oversized value is corrected once and later calls
            ' read the cap directly.
            If CInt(istrAuto_Refresh_Maximum) > jnINI_AUTO_REFRESH_MAXIMUM_ALLOWED Then
                modFileIO.INIWrite(gstrINIFile, jnINI_INISection_Viewer, jnINI_INISetting_Auto_Refresh_Maximum, jnINI_AUTO_REFRESH_MAXIMUM_ALLOWED)
                Return jnINI_AUTO_REFRESH_MAXIMUM_ALLOWED
            Else
                Dim bSuccessfulIntegerTestParse As Boolean = Integer.TryParse(istrAuto_Refresh_Maximum, 0)
                Return CInt(istrAuto_Refresh_Maximum)
            End If
        Else
            modFileIO.INIWrite(gstrINIFile, jnINI_INISection_Viewer, jnINI_INISetting_Auto_Refresh_Maximum, jnINI_AUTO_REFRESH_MAXIMUM_ALLOWED)
            Return jnINI_AUTO_REFRESH_MAXIMUM_ALLOWED
        End If
    End Function 'jnINI_CheckForMaximumAutoRefreshLimit

    ''' <summary>
    ''' The free edition gets False without reading the file. Otherwise the answer comes from the
    ''' Post_Auto_Refresh_To_Accessible_Web key: "1" gives True, "0" gives False, and any other
    ''' text, including a missing key, keeps the True default.
    ''' </summary>
    Function jnINI_CheckForShowViewerButtonsDuringAutoRefresh() As Boolean
        Dim bShowViewerButtonsDuringAutoRefresh As Boolean = True
        If modMain.gbIsFreeEdition = True Then
            Return False
        Else
            gstrINIFile = jnINI_VerifyINIDirectory(Application.StartupPath & jnINI_INI_Reports)
            Dim strShowViewerButtonsDuringAutoRefresh As String = modFileIO.INIGet(gstrINIFile, jnINI_INISection_Viewer, jnINI_INISetting_Post_Auto_Refresh_To_Accessible_Web)
            If strShowViewerButtonsDuringAutoRefresh = "1" Then
                bShowViewerButtonsDuringAutoRefresh = True
            ElseIf strShowViewerButtonsDuringAutoRefresh = "0" Then
                bShowViewerButtonsDuringAutoRefresh = False
                ' Only the "0" branch writes, storing the same value again. The "1" branch and
                ' unrecognized text leave the file untouched.
                modFileIO.INIWrite(gstrINIFile, jnINI_INISection_Viewer, jnINI_INISetting_Post_Auto_Refresh_To_Accessible_Web, "0")
            End If
            Return bShowViewerButtonsDuringAutoRefresh
        End If

    End Function 'jnINI_CheckForShowViewerButtonsDuringAutoRefresh

    ''' <summary>
    ''' Same pattern as the viewer-buttons check, but for the countdown key. The free edition
    ''' returns False early, "0" returns False and is rewritten, and every other value returns True
    ''' without a write.
    ''' </summary>
    Function jnINI_CheckForEnableAutoRefreshCountDown() As Boolean
        Dim bEnableAutoRefreshCountDown As Boolean = True
        If modMain.gbIsFreeEdition = True Then
            Return False
        End If

        gstrINIFile = jnINI_VerifyINIDirectory(Application.StartupPath & jnINI_INI_Reports)
        Dim strEnableAutoRefreshCountDown As String = modFileIO.INIGet(gstrINIFile, jnINI_INISection_Viewer, jnINI_INISetting_Enable_Auto_Refresh_Countdown_Timer)
        If strEnableAutoRefreshCountDown = "1" Then
            bEnableAutoRefreshCountDown = True
        ElseIf strEnableAutoRefreshCountDown = "0" Then
            bEnableAutoRefreshCountDown = False
            modFileIO.INIWrite(gstrINIFile, jnINI_INISection_Viewer, jnINI_INISetting_Enable_Auto_Refresh_Countdown_Timer, "0")
        End If
        Return bEnableAutoRefreshCountDown
    End Function 'jnINI_CheckForEnableAutoRefreshCountDown 

    ''' <summary>
    ''' Returns the setting as text rather than a Boolean. The free edition always gets the TRUE
    ''' constant and nothing is written for it.
    ''' </summary>
    Function jnINI_CheckForShowAlerts() As String
        ' The file is read before the edition test, so the free edition still reads it but then
        ' discards what it read.
        gstrINIFile = jnINI_VerifyINIDirectory(Application.StartupPath & jnINI_INI_Reports)
        Dim strShowAlerts As String = modFileIO.INIGet(gstrINIFile, jnINI_INISection_Viewer, jnINI_INISetting_Show_Alerts_When_Opening_Viewer)
        If gbIsFreeEdition = True Then
            strShowAlerts = jnINI_INISetting_Show_Alerts_When_Opening_Viewer_TRUE
        Else
            ' Cases are tested in order: FALSE first, then TRUE, then anything that sorts after
            ' TRUE. Under Option Compare Text, text differing only in letter case still matches.
            ' The file then receives the constant's exact text, but the returned string keeps the
            ' casing that was read.
            Select Case strShowAlerts
                Case Is = jnINI_INISetting_Show_Alerts_When_Opening_Viewer_FALSE
                    Dim iResult As Integer = modFileIO.INIWrite(gstrINIFile, jnINI_INISection_Viewer, jnINI_INISetting_Show_Alerts_When_Opening_Viewer, jnINI_INISetting_Show_Alerts_When_Opening_Viewer_FALSE)
                Case Is = jnINI_INISetting_Show_Alerts_When_Opening_Viewer_TRUE
                    Dim iResult As Integer = modFileIO.INIWrite(gstrINIFile, jnINI_INISection_Viewer, jnINI_INISetting_Show_Alerts_When_Opening_Viewer, jnINI_INISetting_Show_Alerts_When_Opening_Viewer_TRUE)
                ' This branch and Case Else do the same thing. Every value other than the two
                ' constants, whether it sorts after TRUE or not, is replaced by TRUE both in the
                ' return value and in the file.
                Case Is > jnINI_INISetting_Show_Alerts_When_Opening_Viewer_TRUE
                    strShowAlerts = jnINI_INISetting_Show_Alerts_When_Opening_Viewer_TRUE
                    Dim iResult As Integer = modFileIO.INIWrite(gstrINIFile, jnINI_INISection_Viewer, jnINI_INISetting_Show_Alerts_When_Opening_Viewer, jnINI_INISetting_Show_Alerts_When_Opening_Viewer_TRUE)
                Case Else
                    strShowAlerts = jnINI_INISetting_Show_Alerts_When_Opening_Viewer_TRUE
                    Dim iResult As Integer = modFileIO.INIWrite(gstrINIFile, jnINI_INISection_Viewer, jnINI_INISetting_Show_Alerts_When_Opening_Viewer, jnINI_INISetting_Show_Alerts_When_Opening_Viewer_TRUE)
            End Select
        End If
        Return strShowAlerts
    End Function 'jnINI_CheckForShowAlerts

    ''' <summary>
    ''' There is no free-edition check here. Only the TRUE constant yields True; every other value,
    ''' missing ones included, is overwritten with the FALSE constant so the key always exists
    ''' afterwards.
    ''' </summary>
    Function jnINI_CheckForShowZeroRecordsReports() As Boolean
        Dim bShowZeroRecordsReports As Boolean = False
        gstrINIFile = jnINI_VerifyINIDirectory(Application.StartupPath & jnINI_INI_Reports)
        Dim strShowZeroRecordsReports As String = modFileIO.INIGet(gstrINIFile, jnINI_INISection_Viewer, jnINI_INISetting_Show_ZeroRecords_Reports_By_Default)
        If strShowZeroRecordsReports = jnINI_INISetting_Show_ZeroRecords_Reports_By_Default_TRUE Then
            bShowZeroRecordsReports = True
        Else
            Dim iResult As Integer = modFileIO.INIWrite(gstrINIFile, jnINI_INISection_Viewer, jnINI_INISetting_Show_ZeroRecords_Reports_By_Default, jnINI_INISetting_Show_ZeroRecords_Reports_By_Default_FALSE)
            bShowZeroRecordsReports = False
        End If
        Return bShowZeroRecordsReports
    End Function 'jnINI_CheckForShowZeroRecordsReports

    ''' <summary>
    ''' In the free edition this returns False, so the copy button is never hidden there. Otherwise
    ''' it behaves like the zero-records check: anything but the TRUE constant is written back as
    ''' FALSE.
    ''' </summary>
    Function jnINI_HideCopyButton() As Boolean
        Dim bHideCopyButton As Boolean = False
        If modMain.gbIsFreeEdition = True Then
            Return False
        Else
            gstrINIFile = jnINI_VerifyINIDirectory(Application.StartupPath & jnINI_INI_Reports)
            Dim istrHideCopyButtonSetting As String = modFileIO.INIGet(gstrINIFile, jnINI_INISection_Viewer, jnINI_INISetting_Hide_Copy_Report_Button)

            If istrHideCopyButtonSetting = jnINI_INISetting_Hide_Copy_Report_Button_TRUE Then
                bHideCopyButton = True
            Else
                Dim iResult As Integer = modFileIO.INIWrite(gstrINIFile, jnINI_INISection_Viewer, jnINI_INISetting_Hide_Copy_Report_Button, jnINI_INISetting_Hide_Copy_Report_Button_FALSE)
                bHideCopyButton = False
            End If

            Return bHideCopyButton
        End If
    End Function 'jnINI_HideCopyButton

    ''' <summary>
    ''' The source depends on jnCrystal.bSaveMultipleIDs. When it is set, the value comes from the
    ''' CrystalParameters section of the multi-user file, but only for non-administrator users. When
    ''' it is not set, the value comes from the viewer INI through jnINIGet. A value stored with
    ''' bEncrypted True by the setter must be read with bDecrypted True to get the plain text back.
    ''' </summary>
    Public Function jnGETTheCorrectViewerINISettingForUSER(ByVal strSettingName As String _
                                                          , ByVal bDecrypted As Boolean) _
                                                           As String
        Dim strSetting As String = cj_emptystring
        Try
            If jnCrystal.bSaveMultipleIDs = True Then
                #Region "GET - INI Save Multiple ID Support Not Administrator"
                ' The administrator case is empty, so with multiple IDs enabled an administrator
                ' always receives the initial strSetting value.
                Select Case bIsOperatingSystemUserAdministratorUser
                    Case Is = True
                    Case Is = False
                        If bDecrypted = True Then
                            strSetting = jn.Security.Decrypt(INIGet(strMultiUserConfigFileLocation _
                                                                , jnINI_INISection_CrystalParameters _
                                                                , strSettingName _
                                                                , cj_emptystring) _
                                                            , cj_emptystring)

                        Else
                            strSetting = INIGet(strMultiUserConfigFileLocation _
                                                        , jnINI_INISection_CrystalParameters _
                                                        , strSettingName _
                                                        , cj_emptystring)
                        End If
                End Select
                #End Region
            Else
                If bDecrypted = True Then
                    ' The two-argument jnINIGet takes no section name, unlike the multi-user path
                    ' above.
                    strSetting = jn.Security.Decrypt(jnINIGet(gstrINIViewer _
                                                        , strSettingName) _
                                                     , cj_emptystring)

                Else
                    strSetting = jnINIGet(gstrINIViewer _
                                        , strSettingName)

                End If
            End If
        Catch ex As Exception
            ' A failure is only logged, with the setting name. If Decrypt or the read throws, the
            ' assignment never happens and the caller receives the initial value.
            WriteLogLine("INI Setting Name = " & strSettingName & ", Exception = " & jn.Exception(ex))
        End Try
        Return strSetting

    End Function 'jnGETTheCorrectViewerINISettingForUSER

    ''' <summary>
    ''' Mirrors the getter's routing. With multiple IDs enabled it writes to the multi-user file for
    ''' non-administrators only. Otherwise it writes to the viewer INI, encrypting the value first
    ''' when bEncrypted is True.
    ''' </summary>
    Public Sub jnSETTheCorrectViewerINISettingForUSER(ByVal strSettingName As String _
                                                      , ByVal strSetting As String _
                                                      , ByVal bEncrypted As Boolean)

        #Region "Set - INI Save Multiple ID Support Not Administrator"
        Try
            If jnCrystal.bSaveMultipleIDs = True Then
                #Region "SET - INI Save Multiple ID Support Not Administrator"
                ' As in the getter, the administrator case is empty, so nothing is written for an
                ' administrator when multiple IDs are enabled.
                Select Case bIsOperatingSystemUserAdministratorUser
                    Case Is = True
                    Case Is = False
                        If bEncrypted = True Then
                            INIWrite(strMultiUserConfigFileLocation _
                                    , jnINI_INISection_CrystalParameters _
                                                    , strSettingName _
                                                    , jn.Security.Encrypt(strSetting, cj_emptystring))
                        Else
                            INIWrite(strMultiUserConfigFileLocation _
                                , jnINI_INISection_CrystalParameters _
                                    , strSettingName _
                                    , strSetting)
                        End If
                End Select
                #End Region
            Else
                If bEncrypted = True Then
                    jnINIWrite(gstrINIViewer _
                                        , strSettingName _
                                        , jn.Security.Encrypt(strSetting, cj_emptystring))
                Else
                    jnINIWrite(gstrINIViewer _
                                        , strSettingName _
                                        , strSetting)
                End If
            End If
        Catch ex As Exception
            Dim MessageString() as String
            ' ReDim with an upper bound of 5 gives six slots, 0 through 5, one for each label and
            ' value joined by jn.String.Combine below.
            ReDim MessageString(5)
            MessageString(0) = "INI Setting Name = "
            MessageString(1) = strSettingName
            MessageString(2) = ", Setting = "
            MessageString(3) = strSetting
            MessageString(4) = ", Exception = "
            MessageString(5) = jn.Exception(ex)
            WriteLogLine(jn.String.Combine(MessageString))
        End Try
        #End Region

    End Sub 'jnSETTheCorrectViewerINISettingForUSER

End Module 'jnINIViewer
