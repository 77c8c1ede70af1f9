' The members of the options and settings window that its code calls. Every option of the window is kept in the user's
' settings store (VB's SaveSetting/GetSetting, the registry; Mono keeps it under ~/.mono/registry): the viewer settings
' (WriteValue), the global options (Glo.WriteOptionsMessage), the mail result settings (ResultsSettings) and the SMTP
' settings ("Email Settings", with the SSL/TLS/S-MIME choice), and each loader reads them back from there. The SMTP
' settings also become the program's mail settings (gSMTP*).
Imports System.IO

Partial Public Class frmOptionsAndSettings

    ''' <summary>The settings store's application name.</summary>
    Friend Shared ReadOnly Property strSettingsApplication As String
        Get
            Return My.Application.Info.AssemblyName
        End Get
    End Property

#Region "Viewer settings (SaveViewerSettings, LoadViewerOptions)"

    ' The section of the window's own settings and the one of the defaults.
    Private Const gstrINISection As String = "Options"
    Private Const gstrDEFAULTS As String = "Defaults"
    ' Real credentials go to the options section only when asked; nothing asks for it, so placeholders are stored there.
    Private ReadOnly mbStoreSettingsInRegistry As Boolean = False

    Private Sub WriteValue(ByVal strSection As String, ByVal strKey As String, ByVal strValue As String)
        SaveSetting(strSettingsApplication, strSection, strKey, If(strValue, ""))
    End Sub

    Private Function ReadValue(ByVal strSection As String, ByVal strKey As String, Optional ByVal strDefault As String = "") As String
        Return GetSetting(strSettingsApplication, strSection, strKey, strDefault)
    End Function

    ''' <summary>Stored secrets are encoded by the program's settings encoding.</summary>
    Private NotInheritable Class jnSettingsCryptography
        Friend Function Encrypt(ByVal strValue As String) As String
            Return My.Application.EncryptSettingsSimple(If(strValue, ""))
        End Function
    End Class

    Private ReadOnly mobjCryptography As New jnSettingsCryptography()

    ''' <summary>The program's sign-on choices: Windows sign-on is not used on this system.</summary>
    Private NotInheritable Class AppConfig
        Friend Shared ReadOnly shouldUseWindowsAuthentication As Boolean = False
        Friend Shared ReadOnly useLegacyADConnectionType As Boolean = False
    End Class

    Private Sub writeerror(ByVal strMessage As String)
        ReportRunner.jnJNRRLogFileUpdate(strMessage)
    End Sub

    ''' <summary>The viewer window's settings need no cross-checks.</summary>
    Private Function CheckGeneralForm() As Boolean
        Return True
    End Function

    ''' <summary>The viewer settings as SaveViewerSettings stored them.</summary>
    Private Sub LoadViewerOptions()
        TextBoxZentalinUserID.Text = ReadValue("Online", "ZentalinUserID")
        TextBoxZentalinPassword.Text = My.Application.DecryptSettingsSimple(ReadValue("Online", "ZentalinPassword"))
        TextBoxJurisWebAPIAddress.Text = ReadValue("Online", "JurisWebAPIAddress")
        TextBoxWebUserID.Text = ReadValue("Online", "LEOID")
        TextBoxWebPassword.Text = My.Application.DecryptSettingsSimple(ReadValue("Online", "LEOPassword"))
        TextBoxNetDocumentsClientId.Text = ReadValue("NetDocuments", "Client Id")
        TextBoxNetDocumentsClientSecret.Text = My.Application.DecryptSettingsSimple(ReadValue("NetDocuments", "Client Secret"))
        TextBoxLegalCounsel365ClientId.Text = ReadValue(gstrINISection, "LegalCounsel365ClientId")
        TextBoxDocumentExportFolder.Text = ReadValue(gstrINISection, "DocumentExportPath")
        TextBoxDistributionQueueFilePrefix.Text = ReadValue(gstrINISection, "DistributionQueueFilePrefix")
        TextBoxDistributionQueuePrefix.Text = ReadValue(gstrINISection, "DistributionQueuePrefix")
        TextBoxMultiDistributionQueueLockFilePrefix.Text = ReadValue(gstrINISection, "MultiDistributionQueueLockFilePrefix")
        TextBoxMultiDistributionQueuePrefix.Text = ReadValue(gstrINISection, "MultiDistributionQueuePrefix")
        TextBoxDocumentAssemblyJobQueuePrefix.Text = ReadValue(gstrINISection, "DocumentAssemblyJobQueuePrefix")
        DefaultJobTypeForNewMailboxesComboBox.Text = ReadValue("Filters", "DefaultMailJobType")
        TextBoxDocumentAssemblyBatchPrefix.Text = ReadValue(gstrINISection, "DocumentAssemblyBatchPrefix")
        CheckBoxShowDebugInfo.Checked = (ReadValue(gstrINISection, "DebugMode", "False") = "True")
        TextBoxSpeechThrottle.Text = ReadValue(gstrINISection, "SpeechThrottle")
        Dim strPhone As String = ReadValue(gstrINISection, "TwilioPhoneNumber")
        cboPhoneNumber.Text = If(strPhone.StartsWith("+1"), strPhone.Substring(2), strPhone)
        TextBoxS3Folder.Text = ReadValue(gstrINISection, "S3Folder")
        TextBoxS3Bucket.Text = ReadValue(gstrINISection, "S3Bucket")
        LoadDTFormatForDateTimeStamps()
        LoadDTFormatForDateParsing()
        LoadViewerMailSettings()
    End Sub

    Private Sub SetFormTitleForViewer(ByVal oForm As Form, ByVal strTitle As String)
        oForm.Text = strTitle
    End Sub

    Private Sub SetFormSizeAndPosForViewer(ByVal oForm As Form)
        oForm.StartPosition = FormStartPosition.CenterParent
        TabControlGlobalOptions.SelectedTab = TabItemViewerSettings
    End Sub

#End Region

#Region "Mail result settings (LoadViewerMailSettings)"

    Private Const OfficeAliveKeyname As String = "KeepOfficeAlive"
    ' No permission is taken away from this user.
    Private ReadOnly BlackListADPermissions As String = ""
    Private m_SelectedSignatureResumee As String = ""

    ''' <summary>Office is not installed on this system.</summary>
    Private NotInheritable Class FUtilitySvr
        Friend Shared ReadOnly OfficeIsInstalled As Boolean = False
        Friend Shared ReadOnly GetExcelInstallationNumeric As Double = 0
    End Class

    Private Function GetApplicationName(ByVal bShortName As Boolean) As String
        Return If(bShortName, My.Application.gProductShortName, My.Application.gProductName)
    End Function

    ''' <summary>The mail signature the user chose: its title.</summary>
    Private Sub LoadMailSignature()
        txtMailSignaturetitle.Text = GetSetting(Me.Name, "ResultsSettings", "MailSignatureTitle", "")
    End Sub

    Private Sub jnSaveResultsSetting(ByVal strKey As String, ByVal bValue As Boolean)
        SaveSetting(Me.Name, "ResultsSettings", strKey, If(bValue, "1", "0"))
    End Sub

    Private Sub chkKeepOfficeAlive_Click(sender As Object, e As EventArgs)
        jnSaveResultsSetting(OfficeAliveKeyname, chkKeepOfficeAlive.Checked)
    End Sub

    Private Sub chkSaveMailMessagesInSentFolder_Click(sender As Object, e As EventArgs)
        jnSaveResultsSetting("SaveMailMessagesInSentFolder", chkSaveMailMessagesInSentFolder.Checked)
        txtMailSignaturetitle.Enabled = chkSaveMailMessagesInSentFolder.Checked
    End Sub

    Private Sub chkAddSignatureAutomaticallyToNewWithSave_Click(sender As Object, e As EventArgs)
        jnSaveResultsSetting("AddSignatureAutomaticallyToNewWithSave", chkAddSignatureAutomaticallyToNewWithSave.Checked)
    End Sub

    ''' <summary>The print dialog after a silent print is offered only with silent printing.</summary>
    Private Sub chkSilentPrint_CheckedChanged(sender As Object, e As EventArgs)
        chkPrintDialogAfter.Enabled = chkSilentPrint.Checked
        jnSaveResultsSetting("SilentPrint", chkSilentPrint.Checked)
        jnSaveResultsSetting("ShowPrintDialogAfterSilentPrint", chkPrintDialogAfter.Checked)
        jnSaveResultsSetting("ReportNameIsMailSubject", chkReportNameIsMailSubject.Checked)
        jnSaveResultsSetting("ReportAttachmentIsPDF", chkReportAttachmentIsPDF.Checked)
        jnSaveResultsSetting("DoNotSavePDF", chkDoNotSavePDF.Checked)
    End Sub

#End Region

#Region "Global options (SaveGlobalOptions, LoadGlobalOptions)"

    ''' <summary>
    ''' The global options' messages and store: the message texts are the program's own, looked up by their number;
    ''' each option is kept under its section and key in the settings store.
    ''' </summary>
    Private NotInheritable Class Glo
        Friend Shared Function GetMessage(ByVal intMessage As Integer) As String
            Return Singletons.StringResources.GetString(intMessage)
        End Function

        Friend Shared Sub WriteOptionsMessage(ByVal strSection As String, ByVal strKey As String, ByVal strValue As String, Optional ByVal bEncrypt As Boolean = False)
            SaveSetting(strSettingsApplication, strSection, strKey, If(bEncrypt, My.Application.EncryptSettingsSimple(If(strValue, "")), If(strValue, "")))
        End Sub

        Friend Shared Function ReadOptionsMessage(ByVal intSection As Integer, ByVal intKey As Integer, ByVal strDefault As String) As String
            Return My.Application.DecryptSettingsSimple(GetSetting(strSettingsApplication, GetMessage(intSection), GetMessage(intKey), strDefault))
        End Function

        Friend Shared Sub Write_To_Log_File(ByVal strMessage As String)
            ReportRunner.jnJNRRLogFileUpdate(strMessage)
        End Sub
    End Class

    Private Function GetMessage(ByVal intMessage As Integer) As String
        Return Glo.GetMessage(intMessage)
    End Function

    Private Sub Write_To_Log_File(ByVal strMessage As String)
        Glo.Write_To_Log_File(strMessage)
    End Sub

    ''' <summary>The global options as SaveGlobalOptions stored them (section 7014, and 6725 for the share level).</summary>
    Private Sub LoadGlobalOptions()
        txtMasterPass.Text = Glo.ReadOptionsMessage(7014, 7043, "")
        txtTestMasterPass.Text = Glo.ReadOptionsMessage(7014, 7256, "")
        lblMyUserID.Checked = CBool(Glo.ReadOptionsMessage(7014, 499826, "False"))
        lblMyPassword.Checked = CBool(Glo.ReadOptionsMessage(7014, 499855, "False"))
        lblMyELMPassword.Checked = CBool(Glo.ReadOptionsMessage(7014, 499884, "False"))
        lblMyUserIDLong.Text = Glo.ReadOptionsMessage(7014, 499911, "")
        cboReportView.Text = Glo.ReadOptionsMessage(7014, 499934, "")
        nudMaxNumberOfPastReports.Text = Glo.ReadOptionsMessage(7014, 499961, "")
        chkShowCountByDefault.Checked = CBool(Glo.ReadOptionsMessage(7014, 499999, "False"))
        cboReportRunnerDefaultReportLocation.Text = Glo.ReadOptionsMessage(7014, 500054, "")
        chkShowReportLocationOnOpenDialog.Checked = CBool(Glo.ReadOptionsMessage(7014, 500099, "False"))
        cboReportViewOnStartup.Text = Glo.ReadOptionsMessage(7014, 500146, "")
        cboForwardRecurringReportsLocation.Text = Glo.ReadOptionsMessage(7014, 7295, "")
        txtBackDaysInTreeView.Text = Glo.ReadOptionsMessage(7014, 500273, "")
        chkDeleteScheduledReportHistory.Checked = CBool(Glo.ReadOptionsMessage(7014, 500296, "False"))
        chkHideDuplicates.Checked = CBool(Glo.ReadOptionsMessage(7014, 500329, "False"))
        lblDBVersion.Text = Glo.ReadOptionsMessage(7014, 435460, "")
        chkUseRemoteUserFileLocation.Checked = (Glo.ReadOptionsMessage(7014, 497232, "False") = "True")
        cboShareLevel.Text = Glo.ReadOptionsMessage(6725, 236167, "")
        chkStartWithWindows.Checked = (Glo.ReadOptionsMessage(7014, 497245, "False") = "True")
        chkUseSystemTray.Checked = (Glo.ReadOptionsMessage(7014, 497268, "False") = "True")
        nudTimingOfExportDestinationCheck.Text = Glo.ReadOptionsMessage(7014, 497285, "")
        txtExportDestinationLocation.Text = Glo.ReadOptionsMessage(7014, 497318, "")
        txtLocationOfLogInOutExecutable.Text = Glo.ReadOptionsMessage(7014, 117822, "")
        txtLocationOfRSSReader.Text = Glo.ReadOptionsMessage(7014, 118018, "")
        chkShowReportPackingList.Checked = (Glo.ReadOptionsMessage(7014, 500370, "False") = "True")
        nudDBCommandTimeout.Text = Glo.ReadOptionsMessage(7014, 500433, "")
        nudMinutesToRecheckSharingPermissions.Text = Glo.ReadOptionsMessage(7014, 500454, "")
        nudDaysToKeepOldVersions.Text = Glo.ReadOptionsMessage(7014, 500471, "")
        nudMinimumDaysForStatistics.Text = Glo.ReadOptionsMessage(7014, 500486, "")
        nudNumberOfItemsInThreadNewsFeedAndForum.Text = Glo.ReadOptionsMessage(7014, 500511, "")
        cboUnitOfMeasure.Text = Glo.ReadOptionsMessage(7014, 7330, "")
        chkOnlyAdministratorsCanUpdateReportComments.Checked = (Glo.ReadOptionsMessage(7014, 7426, "False") = "True")
        nudSecondsToWaitBeforeCursorIsChanged.Checked = CBool(Glo.ReadOptionsMessage(7014, 7371, "False"))
        TabControlGlobalOptions.SelectedTab = TabItemGlobal
    End Sub

    ''' <summary>The program's folders: output, work and archive, and the default mail zip name.</summary>
    Private Sub LoadFolderOptions()
        JnTextBoxX4.Text = My.Application.gOutputFolder
        JnTextBoxX2.Text = My.Application.gWorkFolder
        JnTextBoxIO33.Text = My.Application.gArchiveFolder
        JnTextBoxX1.Text = My.Application.gAppFolder
    End Sub

    ''' <summary>The web portal authorization the program holds.</summary>
    Private Sub LoadServiceOptions()
        TextBoxXWebPortalAuthorized.Text = ReadValue(gstrINISection, "WebPortalAuthorized")
    End Sub

    ''' <summary>
    ''' The global options close only for the administrator: where an administrator password is set, it is asked for
    ''' and must match.
    ''' </summary>
    Private Function CheckAdminPassword(ByVal oForm As Form) As Boolean
        If Not jnAdministratorPassword.jnIsSet() Then Return True
        Return jnAdministratorPassword.jnMatches(InputBox("Administrator password", oForm.Text, ""))
    End Function

    Private Sub JnMessageBox(ByVal strMessage As String)
        MessageBox.Show(Me, strMessage, Me.Text)
    End Sub

#End Region

#Region "Mail tests"

    Private Shared Function Log(ByVal strMessage As String) As Boolean
        Return ReportRunner.jnJNRRLogFileUpdate(strMessage)
    End Function

    Private Function LogMessage(ByVal strMessage As String) As Boolean
        Return Log(strMessage)
    End Function

    Private Function InputBoxPrompt(ByVal strPrompt As String, ByVal strTitle As String, ByVal strDefault As String) As String
        Return InputBox(strPrompt, strTitle, strDefault)
    End Function

    Private Sub MessageBoxPlay(ByVal oForm As Form, ByVal strText As String, ByVal strMessage As String)
        MessageBox.Show(oForm, strMessage & " " & strText, oForm.Text)
    End Sub

    ''' <summary>The classic mail route of a test: the SMTP test of the mail settings.</summary>
    Private Sub SendTestEmail(ByVal oForm As frmOptionsAndSettings, ByVal strEmailTo As String, ByVal strTestType As String)
        oForm.Chilkat_SMTP_Test(strEmailTo, strTestType)
    End Sub

    ' The window the Microsoft 365 test names its product from: the running program.
    Private ReadOnly Property myMSALSMTPForm As My.MyApplication
        Get
            Return My.Application
        End Get
    End Property

    Private Sub ShowProgressBar(ByVal oApplication As My.MyApplication)
        Application.DoEvents()
    End Sub

    Private Sub URL_GotoWebSite(ByVal strURL As String, ByVal bNewWindow As Boolean)
        If Not Uri.IsWellFormedUriString(strURL, UriKind.Absolute) Then
            Log("No web address for " & strURL)
            Return
        End If
        Try
            Process.Start(New ProcessStartInfo(strURL) With {.UseShellExecute = True})
        Catch ex As Exception
            Log(ex.Message)
        End Try
    End Sub

#End Region

#Region "SMTP settings (gSub_Save_SMTP_Settings, gFunc_Read_Setting)"

    Private Const strEmailSettings As String = "Email Settings"

    ''' <summary>
    ''' Keeps the SMTP settings of the window (server, port, user, password, from address, and the signing of the
    ''' SSL/TLS/S-MIME choice) in the "Email Settings" section, and makes them the program's mail settings.
    ''' </summary>
    Private Sub gSub_Save_SMTP_Settings(ByVal oForm As frmOptionsAndSettings)
        SaveSetting(strSettingsApplication, strEmailSettings, "SMTP Server", Trim(oForm.txtSMTPServer.Text))
        SaveSetting(strSettingsApplication, strEmailSettings, "SMTP Port", Trim(oForm.txtSMTPPort.Text))
        SaveSetting(strSettingsApplication, strEmailSettings, "SMTP User", Trim(oForm.txtSMTPUsername.Text))
        SaveSetting(strSettingsApplication, strEmailSettings, "SMTP Password", My.Application.EncryptSettingsSimple(Trim(oForm.txtSMTPPassword.Text)))
        SaveSetting(strSettingsApplication, strEmailSettings, "From Address", Trim(oForm.txtSMTPFromAddress.Text))
        SaveSetting(strSettingsApplication, strEmailSettings, "Sign Email Messages", CBool(frmSSLTLSSMIME.GetValueByName(frmSSLTLSSMIME.gtmSSLTLS_SecureText, "Secure Multi-Purpose Internet Mail Extensions")).ToString())
        SaveSetting(strSettingsApplication, strEmailSettings, "Signing Certificate File", frmSSLTLSSMIME.GetValueByName(frmSSLTLSSMIME.gtmSSLTLS_SecureText, "Certificate File(s)") & "")
        SaveSetting(strSettingsApplication, strEmailSettings, "Signing Certificate Password", frmSSLTLSSMIME.GetValueByName(frmSSLTLSSMIME.gtmSSLTLS_SecureText, "Password File(s)") & "")
        My.Application.gSMTPServer = Trim(oForm.txtSMTPServer.Text)
        My.Application.gSMTPID = Trim(oForm.txtSMTPUsername.Text)
        My.Application.gSMTPPassword = Trim(oForm.txtSMTPPassword.Text)
        If IsNumeric(Trim(oForm.txtSMTPPort.Text)) Then My.Application.gSMTPPort = CInt(Trim(oForm.txtSMTPPort.Text))
    End Sub

    Private Function gFunc_Read_Setting(ByVal strSection As String, ByVal strKey As String) As String
        Dim strValue As String = GetSetting(strSettingsApplication, strSection, strKey, "")
        Return If(strKey = "SMTP Password", My.Application.DecryptSettingsSimple(strValue), strValue)
    End Function

    Private Function gFunc_Get_SMTP_StartTLS() As Boolean
        Return CBool(frmSSLTLSSMIME.GetValueByName(frmSSLTLSSMIME.gtmSSLTLS_SecureText, "Transport Layer Security (TLS)"))
    End Function

    Private Function gFunc_Get_SMTP_SSL() As Boolean
        Return CBool(frmSSLTLSSMIME.GetValueByName(frmSSLTLSSMIME.gtmSSLTLS_SecureText, "Secure Sockets Layer (SSL)"))
    End Function

    ''' <summary>With a token file the login is XOAUTH2, else the server's choice of plain or login.</summary>
    Private Function gFunc_Get_SMTP_Auth_Method() As String
        Return If(txtSMTPUsername.Text.ToLower().Contains(".json"), "XOAUTH2", "")
    End Function

    Private Function gFunc_Get_SMTP_Connect_Timeout() As Integer
        Return 30
    End Function

    Friend Shared Function gFunc_Get_Mailer_Name() As String
        Return My.Application.Info.Title & " " & My.Application.Info.Version.ToString()
    End Function

    Private Sub gSub_Add_Message_to_List_of_Recent_System_Messages(ByVal strMessage As String)
        Log(strMessage)
    End Sub

    Private Sub gSub_Display_Error_Message(ByVal strTitle As String, ByVal strMessage As String, ByVal strSuggestion As String)
        MessageBox.Show(Me, strMessage & vbCrLf & vbCrLf & strSuggestion, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Private Sub gSub_Display_Message_to_System_Tray(ByVal strMessage As String)
        Log(strMessage)
        lblEmailStatus.Text = strMessage
    End Sub

    ''' <summary>The token file is refreshed by the token utility (004), as the mail module's Google accounts are.</summary>
    Friend Shared Sub gSub_Refresh_OAuth2_Token(ByVal strTokenFile As String)
        jnMail.jnGoogleMail.RefreshAccessToken(strTokenFile)
    End Sub

    ''' <summary>A reading of an SMTP failure from its status code.</summary>
    Private Function gFunc_Diagnose_SMTP_Failure(ByVal strLastStatusMessage As String, ByVal strLastStatus As String, ByVal strHost As String, ByVal strUser As String, ByVal strFrom As String) As String
        Select Case strLastStatus
            Case "535", "534", "530" : Return "The server " & strHost & " refused the login of " & strUser & "."
            Case "550", "553", "554" : Return "The server " & strHost & " refused the sender " & strFrom & " or a recipient."
            Case "0" : Return "No answer came from " & strHost & "."
            Case Else : Return strLastStatusMessage
        End Select
    End Function

#End Region

#Region "Microsoft 365 and Gmail set-up"

    ' The account types of the list and the questions of the set-up buttons (the program's texts, by their number).
    Private Const itemsOutlookOption3 As Integer = 4180
    Private Const itemsOutlookOption4 As Integer = 4181
    Private Const askautoconfigureo365 As Integer = 4184
    Private Const askautoconfigureo365b As Integer = 4185
    Private Const askautoconfiguregmail As Integer = 4186
    Private Const askautoconfiguregmailb As Integer = 4187

    Private Function GetLocalizationString(ByVal intString As Integer) As String
        Return Singletons.StringResources.GetString(intString)
    End Function

    Private Function jnMsgBoxEx(ByVal strMessage As String, ByVal eStyle As MsgBoxStyle, ByVal strTitle As String) As MsgBoxResult
        Return MsgBox(strMessage, eStyle, If(strTitle = "", Me.Text, strTitle))
    End Function

    Private NotInheritable Class jnforms
        ''' <summary>Selects the item of that text; False when the list has none.</summary>
        Friend Shared Function jnCombosSelectItemByText(ByVal oCombo As ComboBox, ByVal strText As String) As Boolean
            Dim intIndex As Integer = oCombo.FindStringExact(strText)
            If intIndex >= 0 Then oCombo.SelectedIndex = intIndex
            Return intIndex >= 0
        End Function
    End Class

    ''' <summary>The SMTP settings of a Microsoft 365 mailbox.</summary>
    Private Sub InputDialogPopulateOffice365Default()
        txtSMTPServer.Text = "smtp.office365.com"
        txtSMTPPort.Text = "587"
        RadioButtonTokenOauth2.Checked = True
    End Sub

    ''' <summary>The SMTP settings of a Gmail mailbox.</summary>
    Private Sub InputDialogPopulateGmailDefault()
        txtSMTPServer.Text = "smtp.gmail.com"
        txtSMTPPort.Text = "587"
        RadioButtonTokenOauth2.Checked = True
    End Sub

    ''' <summary>The user box holds a token file with OAuth2 sign-in, a user name otherwise.</summary>
    Private Sub PopulateControlAccountType()
        JnLabelSMTPUserName.Text = If(RadioButtonTokenOauth2.Checked, "Token file", "User ID")
        txtSMTPPassword.Enabled = Not RadioButtonTokenOauth2.Checked
        JnButtonControlChooseJSON.Enabled = RadioButtonTokenOauth2.Checked
    End Sub

    Private Function jnGetSettingBoolean(ByVal strKey As String) As Boolean
        Return GetSetting(strSettingsApplication, gstrINISection, strKey, "False") = "True"
    End Function

    Private Function jnGetAzureApplicationClientId() As String
        Return Trim(txtMSALClientId.Text)
    End Function

    ''' <summary>The Microsoft sign-in address of the application (its tenant, or the common one).</summary>
    Private Function jnGetAzureLoginUrl(ByVal strClientId As String) As String
        Dim strTenant As String = If(Trim(txtMSALTenantId.Text) = "", "common", Trim(txtMSALTenantId.Text))
        Return "https://login.microsoftonline.com/" & strTenant & "/oauth2/v2.0/authorize?client_id=" & Uri.EscapeDataString(strClientId)
    End Function

#End Region

End Class

''' <summary>The options window's mode: 0 the viewer's settings, any other value the global options.</summary>
Friend NotInheritable Class CRViewer
    Friend NotInheritable Class Environment
        Friend Shared gnOptionsAndSettingsMode As Integer = 1
    End Class
End Class

''' <summary>
''' The administrator password of the program (the Master console's logon and the global options' close): the master
''' password that the global options store (SaveGlobalOptions, txtMasterPass); an unset password is no password.
''' </summary>
Friend Module jnAdministratorPassword

    Friend Function jnStoredPassword() As String
        Return My.Application.DecryptSettingsSimple(GetSetting(frmOptionsAndSettings.strSettingsApplication, Singletons.StringResources.GetString(7014), Singletons.StringResources.GetString(7043), ""))
    End Function

    Friend Function jnIsSet() As Boolean
        Return jnStoredPassword() <> ""
    End Function

    Friend Function jnMatches(ByVal strPassword As String) As Boolean
        Return jnIsSet() AndAlso jnStoredPassword() = strPassword
    End Function

End Module
