' Runs authentication for the debug form's site connect button. It first requires both the site
' and drive username boxes to be filled in. It then saves both names to the INI file when one is
' configured, and asks the MSAL token object to authenticate while filling a scope list. On
' success it logs the claims and each scope, clears the logging option checkboxes, may enable the
' drive button, and marks the form connected. A failure result or an exception is logged and shown
' in a message box. Option Compare Text makes the string equality tests here case-insensitive.
Option Compare Text

Imports DevComponents.DotNetBar

Namespace ReportRunner_Sharepoint_Utility
Partial Public Class frmDebugSharepoint
    Inherits System.Windows.Forms.Form

    Private Sub ButtonAuthenticate_Click(sender As Object, e As EventArgs) Handles ButtonAuthenticate.Click
        ' Or evaluates both sides, and an empty value in either box ends the click before anything
        ' is saved or any authentication is tried.
        If TextboxUserNameSharepointSite.Text() = "" Or TextboxUserNameSharepointDrive.Text() = "" Then
            Call cWriteLogandLogLabel(Me, ksCouldNotConnectToSharepointSiteNoPasswordOrUsername)
            Call LoopTimerResults(Me)

            ' The window is deactivated on this early exit as well, which matches the final call
            ' at the end of the method.
            Call cENUF_ModalWindowFadeDeactivateWindow(Me.Name(), Me.ButtonConnectToSharepointSite)

            Exit Sub
        End If

        Call LoopTimerResults(Me)
        Call cWriteLogandLogLabel(Me, "--> " & clsResources.ksCheckBeginAttemptAuthenticateMSALSharepoint)

        ' Saving only happens when an INI path is set and its directory exists, and an exception
        ' here is only logged, so authentication still goes ahead.
        If strJNSharepointUtilityINILocation <> csEmptyString Then
            Try
                If clsRRINI.IniDirExists(strJNSharepointUtilityINILocation) = True Then
                    Call clsRRINI.INIWrite(strJNSharepointUtilityINILocation, ksSharepointINIHEADER, kiUsername, TextboxUserNameSharepointSite.Text())
                    Call clsRRINI.INIWrite(strJNSharepointUtilityINILocation, ksSharepointINIHEADER, kiDriveUsername, TextboxUserNameSharepointDrive.Text())

                    ' The site username is read back with "-" as the default, so the log shows
                    ' what was actually stored.
                    Call cWriteLogandLogLabel(Me, ksINIUserNameSaveOnSharepointSite & clsRRINI.INIRead(strJNSharepointUtilityINILocation, ksSharepointINIHEADER, kiUsername, "-"))
                End If
            Catch ex As Exception
                Call LoopTimerResults(Me)
                Call cWriteDebug(ex)
            End Try
        End If

        Try
            ' Only the site username is used to prepare the token object, and the drive username
            ' is never passed to it.
            Call SetObjKKClassMSAToken(TextboxUserNameSharepointSite.Text())
            Call objKKClassMSALTokenSharepoint.SetUserName(TextboxUserNameSharepointSite.Text())
            Call objKKClassMSALTokenSharepoint.SetbLogging(True)
            Dim myScopes As New ArrayList

            ' A return of 0 means success, and myScopes is read afterwards, so its entries come
            ' from this call.
            If objKKClassMSALTokenSharepoint.GetbAuthenticationSucessful(myScopes) = 0 Then
                Call cWriteLogandLogLabel(Me, "--> " & clsResources.ksSharepointAuthenticationCheckPassed)
                Call cWriteLogandLogLabel(Me, "--> SharepointClaims: " & objKKClassMSALTokenSharepoint.GetstrSharepointClaims(True))

                Call cWriteLogandLogLabel(Me, clsResources.ksIniSharepointClaimFormatHeader)
                If myScopes.Count() > 0 Then
                    For Each myScope As String In myScopes
                        ' For example, "Sites.Read.All" splits into Sites, Read and All, and the
                        ' line logged is "Sites" padded by cFixedLengthString to
                        ' ksSharepointClaimLength, followed by "Read". Any parts after the second
                        ' are dropped.
                        Dim myArray As String() = myScope.Split({"."}, StringSplitOptions.RemoveEmptyEntries)

                        ' Scopes with fewer than two non-empty dot-separated parts are skipped
                        ' without logging anything.
                        If myArray.Length >= 2 Then
                            Call cWriteLogandLogLabel(Me, cFixedLengthString(ksSharepointClaimLength, myArray(0)) & myArray(1))
                        End If
                    Next
                End If
                Call cWriteLogandLogLabel(Me, "")

                Call cWriteLogandLogLabel(Me, ksButtonAuthenticateRunTokenAcquisition)
                Call cWriteLogandLogLabel(Me, "--> " & clsResources.ksSTRWarningAboutPrivacyOfSharepointNames)
                Call cWriteLogandLogLabel(Me, ksButtonCloseATrainingTicket)
                ' Each logging option checkbox is set to False through stCheckBox, and each one is
                ' passed its own message constant.
                Call stCheckBox(Me.CheckBoxLogTokenUsername(), Me, False, ksCheckBoxLogTokenUsernameLinkClickedTryingToConnect)
                Call stCheckBox(Me.CheckBoxLogTokenID(), Me, False, ksCheckBoxLogTokenIDLinkClickedTryingToConnect)
                Call stCheckBox(Me.CheckBoxLogTokenClaimsString(), Me, False, ksCheckBoxLogTokenClaimsStringLinkClickedTryingToConnect)
                Call stCheckBox(Me.CheckBoxLogConnectAcquireTokenSilently(), Me, False, ksCheckBoxLogConnectAcquireTokenSilentlyLinkClickedTryingToConnect)
                Call stCheckBox(Me.CheckBoxLogConnectConsolidateScopes(), Me, False, ksCheckBoxLogConnectConsolidateScopesLinkClickedTryingToConnect)
                Call stCheckBox(Me.CheckBoxLogWordToExcelConnectFail(), Me, False, ksCheckBoxLogWordToExcelConnectFailLinkClickedTryingToConnect)
                Call stCheckBox(Me.CheckBoxNotificationWordToExcelConnectFail(), Me, False, ksCheckBoxNotificationWordToExcelConnectFailLinkClickedTryingToConnect)
                Call stCheckBox(Me.CheckBoxLogMSALSharepoint(), Me, False, ksCheckBoxLogMSALSharepointLinkClicked)
                Call stCheckBox(Me.CheckBoxLogMSALDropbox(), Me, False, ksCheckBoxLogMSALDropBoxLinkClicked)
                Call stCheckBox(Me.CheckBoxLogTestingGetFileProperty(), Me, False, ksCheckBoxLogTestingGetFilePropertyLinkClicked)
                Call stCheckBox(Me.CheckBoxLogMSALDBGetFile(), Me, False, ksCheckBoxLogMSALDBGetFileLinkClicked)
                Call stCheckBox(Me.CheckBoxLogMSALDBPutFile(), Me, False, ksCheckBoxLogMSALDBPutFileLinkClicked)
                Call stCheckBox(Me.CheckBoxLogIfTokenExpires(), Me, False, ksCheckBoxLogIfTokenExpiresLinkClicked)
                Call stCheckBox(Me.CheckBoxLogMSALDBCopyFile(), Me, False, ksCheckBoxLogMSALDBCopyFileLinkClicked)
                Call stCheckBox(Me.CheckBoxLogMSALDBDeleteFile(), Me, False, ksCheckBoxLogMSALDBDeleteFileLinkClicked)

                ' The setting defaults to "1" when it is missing, so the drive connect button is
                ' enabled unless the INI value reads as false.
                If clsRRINI.ReadININumericToBoolean(clsRRINI.INIRead(strJNSharepointUtilityINILocation, ksSharepointINIHEADER, ksIF_ENABLE_HIGH_TRUST_REPORT_RUNNER, "1")) = True Then
                    Call cENUF_ControlChangeEnabledStatusUsingName(Me, ksButtonConnectToSharepointDrive, True)
                End If

                ' bIsConnected is set only on this success path, before the connect buttons are
                ' refreshed.
                bIsConnected = True

                Call cDebugToolsEnableDisableConnectButtons(Me)
            Else
                ' A non-zero result logs the token object's error text and also shows it in a
                ' message box, while bIsConnected keeps its earlier value.
                Call cWriteLogandLogLabel(Me, ksCouldNotConnectToSharepointSiteGeneralMessageStart & objKKClassMSALTokenSharepoint.GetstrErrorResults())

                Call LoopTimerResults(Me)

                Dim myResult As DialogResult = MessageBox.Show(ksCouldNotConnectToSharepointSiteGeneralMessageStart & objKKClassMSALTokenSharepoint.GetstrErrorResults(), cWRMessageBoxHeader())
            End If
        Catch ex As Exception
            ' An exception from any token call is written to the debug log, and its message is
            ' then logged and shown to the user.
            Call cWriteDebug(ex)

            Call cWriteLogandLogLabel(Me, ksCouldNotConnectToSharepointSiteGeneralMessageStart & ex.Message())
            Call LoopTimerResults(Me)

            Dim myResult As DialogResult = MessageBox.Show(ksCouldNotConnectToSharepointSiteGeneralMessageStart & ex.Message(), cWRMessageBoxHeader())

            Call LoopTimerResults(Me)
        End Try

        ' This call runs after success, after a failure result, and after a caught exception.
        Call cENUF_ModalWindowFadeDeactivateWindow(Me.Name(), Me.ButtonConnectToSharepointSite)
    End Sub

End Class
End Namespace
