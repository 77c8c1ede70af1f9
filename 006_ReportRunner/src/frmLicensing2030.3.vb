' Rechecks the stored license from the licensing dialog and shows the result. It disables the
' dialog buttons, loads the license file through a new jnClassKKLicensingManager2030, and rejects
' the license when it did not load or when the running version is below the license's minimum.
' Licenses that need activation or check-in then contact the licensing server; if the reply fails,
' the method returns early with only OK and Cancel re-enabled. Next, one of four branches
' (infinity, LTM, network or activation) fills the status text, the expiry tooltip, the edition
' tooltips and the batch settings, and records the outcome in the shared gLicenseDataStructure. If
' a check reports the license may be out of date, the whole pass runs again; otherwise the buttons
' come back and the title shows the verified message.
Imports System.ComponentModel
Imports System.IO
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports Microsoft.Win32.TaskScheduler
Imports System.Security.AccessControl
Imports System.Security.Principal
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Schedule
Imports DevComponents.DotNetBar.SuperGrid
Imports System.DirectoryServices
Imports DevComponents.AdvTree
Imports Report_Runner.modMain
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Net.NetworkInformation
Imports CrystalDecisions.Shared
Imports CrystalDecisions.Windows.Forms
Imports ReportRunnerLicensingWebServiceClient
Imports System.ServiceProcess
Imports jnWindowsControlsLibrary46
Imports System.Management
Imports ReportRunnerLicensingWebServiceClient.ReportRunner.ReportRunnerLicensingWebServiceClient

Partial Public Class frmLicensing2030
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Method: jnDoButtonRefreshLicensingWork"
    ''' <summary>
    ''' Runs the whole verification inside a Do While loop. Each pass starts by clearing the repeat
    ''' flag, so the loop runs again only when a branch sets it back to True after
    ''' IsNetworkLicenseMayBeOutOfDate returns True. Every Exit Do goes to the tail code, which
    ''' re-enables the buttons and marks the title as verified. The Exit Sub on a failed server
    ''' reply skips that tail.
    ''' </summary>
    Private Sub jnDoButtonRefreshLicensingWork()
    Dim bReturnsValueB As Boolean = True
    Do While bReturnsValueB
        bReturnsValueB = False

        ' The dialog buttons stay disabled for the whole check. They are re-enabled together only
        ' in the tail after the loop, so any new early Return or Exit Sub must restore them
        ' itself.
        jnEnableDisableDialogButtons(Me, False)

        ' The title shows the verifying message while the check runs and is replaced by the
        ' verified message after the loop.
        Me.Text = strMessageStatusVerifying
        bCloseLicensingManager = True
        gLicensingserver_Busy = 0

        ' All four infinity flags are cleared at the start of every pass. Only the infinity branch
        ' below sets gbCustomerIsFullInfinity back to True, so a license that turns out to be LTM
        ' or network on a repeated pass does not keep an earlier True. The other three flags are
        ' never set to True in this method.
        gLicenseDataStructure.gbCustomerIsFullInfinity = False
        gLicenseDataStructure.gbCustomerIsBatchInfinity = False
        gLicenseDataStructure.gbCustomerIsViewerInfinity = False
        gLicenseDataStructure.gbCustomerIsViewerDesktopInfinity = False
        Dim bIsRunReportForFree As Boolean = IsRunReportForFree

        ' A new manager is created on every pass, so each repeat reloads the license file instead
        ' of reusing an earlier result. The instance is released at the bottom of the loop.
        Dim jnLicenseH As New jnClassKKLicensingManager2030
        ' These properties and the file name are set before EncryptAndDecryptLicenseFile is
        ' called. GoodLicenseLoaded and the other license properties are only read after that
        ' call.
        jnLicenseH.LicenceCheckIsRunning = True
        jnLicenseH._LogSession = True
        jnLicenseH._LicenseFileName = gLicenseDataStructure.gReportRunner2030LicensingFileName 'This is set to the Licensing File

        Dim bStatusRepLicFileFound As Boolean = IsRunReportStatusInd(gLicenseDataStructure.gReportRunner2030LicensingFileName)

        ' Everything the rest of the method reads from jnLicenseH, such as GoodLicenseLoaded, the
        ' version, the expiry date and the edition flags, is read only after this call.
        jnLicenseH.EncryptAndDecryptLicenseFile()

        ' The busy form's tab text is refreshed only when that form exists and
        ' jnOKToInvokePageChangedEvent allows it, so the check also runs without the busy form.
        If Not frmBusyPleaseWait Is Nothing Then
            If jnOKToInvokePageChangedEvent(frmBusyPleaseWait) Then

                jnDoChangeTabTextSafe(frmBusyPleaseWait)
            End If
        End If

        If jnLicenseH.GoodLicenseLoaded Then

            ' The minimum supported version goes to the upgrade control before the version
            ' comparison, so the control shows it even when the check below rejects this build.
            ctlUpgradeRenewCloud1.ProDuctLatestSoftwareVersion = jnLicenseH.MinimumVersionSupported

            Try

                ' Both versions are turned into integers by removing the dots and then compared.
                ' The running version is formatted with two fields, so version 4.12 becomes 412.
                ' If either string fails to convert, CInt throws, the empty Catch swallows the
                ' error, and verification continues as if the version were acceptable.
                If CInt(jnRRWebserviceClientSupport.jnGetVersionAssemblyOfCurrentRunningApplication().ToString(2).Replace(".", "")) < CInt(jnLicenseH.MinimumVersionSupported.ToString().Replace(".", "")) Then
                    'The version of this application is older than the minimum version the license supports

                    bCloseLicensingManager = True
                    ' The version is too old. Running is disabled, and the error message names the
                    ' required minimum version.
                    gLicenseDataStructure.gLicenseCanRunBatchesOrViewReports = False
                    gLicenseDataStructure.gLicenseErrorMessage = strMessageUpdateSoftware & " " & jnLicenseH.MinimumVersionSupported
                    ' IsProductLatestVersion is set to True here, in the too-old case.
                    IsProductLatestVersion = True
                    ' The expiration date comes from the upgrade control's text box, not from the
                    ' license. The renewal date is then derived from it, and the customer name and
                    ' expiry message are cleared before leaving the loop.
                    gLicenseDataStructure.gCustomerExpirationDate = ctlUpgradeRenewCloud1.TextBoxXCurrentExpirationDate.Text
                    gLicenseDataStructure.gCustomerRenewalDate = jnGetRenewalDateFromExpirationDateAndAutoCorrect(gLicenseDataStructure.gCustomerExpirationDate)
                    gLicenseDataStructure.gCustomerName = ""
                    gLicenseDataStructure.gLicenseExpiresWhenMessage = ""
                    Exit Do
                End If
            Catch ex As Exception
            End Try

        Else
            ' No good license was loaded. This path resets the same fields as the too-old-version
            ' case, apart from the error message and IsProductLatestVersion, and leaves the loop,
            ' so none of the branches below run.
            bCloseLicensingManager = True
            gLicenseDataStructure.gLicenseCanRunBatchesOrViewReports = False
            gLicenseDataStructure.gCustomerExpirationDate = ctlUpgradeRenewCloud1.TextBoxXCurrentExpirationDate.Text
            gLicenseDataStructure.gCustomerRenewalDate = jnGetRenewalDateFromExpirationDateAndAutoCorrect(gLicenseDataStructure.gCustomerExpirationDate)
            gLicenseDataStructure.gCustomerName = ""
            gLicenseDataStructure.gLicenseExpiresWhenMessage = ""
            Exit Do
        End If

        Dim bIsLicenseKeyEncrypted As Boolean = IsRunReportStatusInd("   License is encrypted")

        ' The account and encryption ID from the license are copied into the form and shared state
        ' before any server contact, so they are filled in even if the server call fails.
        TextBoxXUserName.Text = jnLicenseH.Account_ID

        strCRCID_For_Encrypting = jnLicenseH.CRCID_For_Encrypting
        ctlUpgradeRenewCloud1.ProDuctLatestSoftwareVersion = jnLicenseH.MinimumVersionSupported

        ' Or is not short-circuit in VB, so both LicenseIsActivation and
        ' CheckInWithLicensingServer are read. The server is contacted only when at least one of
        ' them is True.
        If jnLicenseH.LicenseIsActivation Or jnLicenseH.CheckInWithLicensingServer Then

            ' The request type and its two parameters, the administrator text and the license key
            ' from the form, are placed on the manager before the call that follows. The oRR
            ' response fields are read immediately after that call.
            jnLicenseH._TaskType = strRequestFeaturesInUse
            jnLicenseH._Parm1 = TextBoxXAdministratorTest.Text
            jnLicenseH._Parm2 = TextBoxXLicenseKey.Text

            jnFireBroadCastEventToStopLicenseWatchDog(jnLicenseH)

            ' A nonzero oRRResponseCode means failure. In that case the wait bar is stopped, a
            ' status message and an audit entry are written, and the method returns before any
            ' license branch below runs.
            If Not jnLicenseH.oRRResponseCode = 0 Then
                'Licensing Server did not respond appropriately and set the Responder code to something other
                'than 0 (Zero).

                PleaseWaitLoading_ProgressChangedCallWaitBar(False)

                ' The status text is cleared first so that only one of the two messages below is
                ' left in it.
                ToolTipStatusText.Text = ""

                If jnLicenseH.oRRResponseCode = 0 Then
                    ToolTipStatusText.Text = strMessageLicensingServerNotAvailable
                    SimpleLog2030.AuditTrailWrite("ReportRunner | Error: Licensing Server not available " & ", RRResponseCode: " & jnLicenseH.oRRResponseCode & ", LicensingServerResponseMessage: " & jnLicenseH.oRRResponseMessage & "")
                Else
                    ToolTipStatusText.Text = strMessageLicenseServerIsNotEnabled
                    SimpleLog2030.AuditTrailWrite("ReportRunner | Error: License Server is not enabled " & ", RRResponseCode: " & jnLicenseH.oRRResponseCode & ", LicensingServerResponseMessage: " & jnLicenseH.oRRResponseMessage & "")
                End If

                ' An extra audit line is written only when the response carries a final redirect
                ' URL, so a plain failure is logged once.
                If Not jnLicenseH.oRRResponseFinalRedirectURL = "" Then
                    'A redirect URL was made, but for whatever reason the end point did not respond appropriately and its Responder code was not set to 0.

                    SimpleLog2030.AuditTrailWrite("ReportRunner | Info: URL redirect attempted but did respond for license renewal. jnLicenseH.oRRResponseFinalRedirectURL: " & jnLicenseH.oRRResponseFinalRedirectURL & ":")
                End If
                ' OK is enabled only when jnGetLicensingFileDirectoryPermissions returns True,
                ' while Cancel is always enabled, so the user can still close the dialog after a
                ' failed server reply.
                ButtonX2030OK.Enabled = jnGetLicensingFileDirectoryPermissions()
                ButtonXCancel2030.Enabled = True

                ' This leaves the method completely. The tail after the loop does not run, so the
                ' title is not set to verified and only OK and Cancel are enabled.
                Exit Sub

            Else
                ' The event source and log name are set before the audit write that follows. That
                ' entry and the later one in this branch are written with them.
                SimpleLog2030.LogAndowsEventSource = "ReportRunner"
                SimpleLog2030.LogAndowsEventLogName = strLicensingAuditTrailLogName
                SimpleLog2030.AuditTrailWrite("ReportRunner | Activating/Checking-in: " & TextBoxXAdministratorTest.Text & " Response:success: finalurl: " & jnLicenseH.oRRResponseFinalRedirectURL & " processing license key: " & TextBoxXLicenseKey.Text)

                PleaseWaitLoading_ProgressChangedCallWaitBar(False)
                ToolTipStatusText.Text = ""
                ' The status line shows the administration start and end dates from the server
                ' reply, in long date format.
                ToolTipStatusText.Text = "Admin Start Date: " & jnLicenseH.oRRResponseFinanceAdminStartDate.ToLongDateString & " Admin End Date: " & jnLicenseH.oRRResponseFinanceAdminEndDate.ToLongDateString

                ' IIf is an ordinary function, so both IsRunReportStatusInd and
                ' IsRunReportNoLockDownFindIniFileEntry are called whatever the condition is.
                ' Logging is turned off when the checking-status indicator returns True; otherwise
                ' it follows the -IsLogging entry.
                IsLogging = IIf(IsRunReportStatusInd("Is Checking Status"), False, IsRunReportNoLockDownFindIniFileEntry("-IsLogging"))

                If jnLicenseH.oRRResponseFinalRedirectURL <> "" Then
                    SimpleLog2030.AuditTrailWrite("ReportRunner | Response finalurl: " & jnLicenseH.oRRResponseFinalRedirectURL & " processing license key: " & TextBoxXLicenseKey.Text)

                End If

                ' On success the buttons are set the same way as on failure. The license branches
                ' below may change the OK button again.
                ButtonX2030OK.Enabled = jnGetLicensingFileDirectoryPermissions()
                ButtonXCancel2030.Enabled = True

            End If

        End If

        ' The branches are tested in this order: infinity, LTM, network, activation. Only one runs
        ' per pass. The infinity branch needs both IsInfinityActivated and InfinityVersionAllowed
        ' equal to strIsYes; And evaluates both sides.
        If jnLicenseH.IsInfinityActivated And (jnLicenseH.InfinityVersionAllowed = strIsYes) Then

            ' When a check-in with the server is still required, OK starts disabled.
            ' jnDoExtendedCheckToSeeIfWeShould, called later in every expiry case, gets the OK
            ' button and may change it again.
            If jnLicenseH.CheckInWithLicensingServer Then
                ButtonX2030OK.Enabled = False
            Else
                ButtonX2030OK.Enabled = True
            End If

            LabelExpireWhen.Visible = True

            TextBoxXDateLastChecked.Text = jnLicenseH.ExpirationDate
            If jnLicenseH.CheckInWithLicensingServer Then
                ' When the license may be out of date, the repeat flag is set. The rest of this
                ' pass still runs, and then the loop starts a fresh verification.
                If IsNetworkLicenseMayBeOutOfDate() Then
                    bReturnsValueB = True
                End If
            End If
            ' CDate of today's short date string gives today at midnight, so ts.Days counts whole
            ' days to the expiration date. A date 60 days ahead gives 60, tomorrow gives 1, and a
            ' past date gives a negative number, which falls into the first case.
            Dim ts As TimeSpan = jnLicenseH.ExpirationDate - CDate(Now.ToShortDateString)
            ' Select Case uses the first case that matches, so any count below cTime.ONE_WEEK is
            ' handled by the first case before Case 0 is tested. Case cTime.ONE_WEEK + 1 matches
            ' one exact value only. Other counts outside 46 to 89, such as 200, go to Case Else.
            Select Case ts.Days
                Case Is < cTime.ONE_WEEK
                    ToolTipStatusText.Text = "License expires in " & ts.Days & " days."
                    gLicenseDataStructure.gLicenseCanRunBatchesOrViewReports = True
                    ' Only the first two cases pass the raw day count, which may be negative, to
                    ' SetUpgradeRenewCloudState. The later cases pass a fixed 0 or 1.
                    UpgradeRenewCloudX2030.SetUpgradeRenewCloudState(ts.Days)
                    jnSetLabelVisibleSpecial(LabelXHelpUpgradeBlink, True, False)
                    jnSetLabelVisibleSpecial(LabelItem2, True, True)
                    ' Every case sets gLicenseCanRunBatchesOrViewReports to True, including
                    ' negative day counts. Closeness to expiry changes only the messages, labels
                    ' and upgrade state, and each case picks an expired, almost-expired, good or
                    ' read-only message.
                    gLicenseDataStructure.gLicenseErrorMessage = strMessageLicenseIsExpiredLTM
                    SetToolTip(ButtonX2030OK, ToolTipStatusText.Text)
                    ' Each case calls this last, after setting its tooltip, so any change it makes
                    ' to the OK button overrides the branch's earlier setting.
                    jnDoExtendedCheckToSeeIfWeShould(jnLicenseH.oRRLicensingResponse, ButtonX2030OK)
                Case 0
                    ToolTipStatusText.Text = "License expires in " & ts.Days & " days."
                    gLicenseDataStructure.gLicenseCanRunBatchesOrViewReports = True
                    UpgradeRenewCloudX2030.SetUpgradeRenewCloudState(ts.Days)
                    jnSetLabelVisibleSpecial(LabelXHelpUpgradeBlink, True, False)
                    jnSetLabelVisibleSpecial(LabelItem2, True, True)
                    gLicenseDataStructure.gLicenseErrorMessage = strMessageLicenseIsExpiredLTM
                    SetToolTip(ButtonX2030OK, ToolTipStatusText.Text)
                    jnDoExtendedCheckToSeeIfWeShould(jnLicenseH.oRRLicensingResponse, ButtonX2030OK)
                Case cTime.ONE_WEEK + 1
                    ToolTipStatusText.Text = "License expires in " & ts.Days & " days."
                    gLicenseDataStructure.gLicenseCanRunBatchesOrViewReports = True
                    UpgradeRenewCloudX2030.SetUpgradeRenewCloudState(0)
                    jnSetLabelVisibleSpecial(LabelXHelpUpgradeBlink, True, True)
                    jnSetLabelVisibleSpecial(LabelItem2, True, True)
                    gLicenseDataStructure.gLicenseErrorMessage = strMessageLicenseAlmostExpiredLTM
                    SetToolTip(ButtonX2030OK, ToolTipStatusText.Text)
                    jnDoExtendedCheckToSeeIfWeShould(jnLicenseH.oRRLicensingResponse, ButtonX2030OK)
                ' In this range the status is shown in months. CInt rounds half to even, so 60
                ' days gives 2 months, 75 days (2.5) gives 2, and 89 days gives 3.
                Case 46 To 89 'Less than 3 months
                    UpgradeRenewCloudX2030.SetUpgradeRenewCloudState(1)
                    jnSetLabelVisibleSpecial(LabelXHelpUpgradeBlink, True, True)
                    LabelItem2.Visible = True
                    gLicenseDataStructure.gLicenseCanRunBatchesOrViewReports = True
                    ' This case passes 1 to the upgrade state, while Case Else passes 0. The
                    ' status text is written after the labels here, but before them in the other
                    ' cases.
                    ToolTipStatusText.Text = "License expires in " & CInt(ts.Days / 30) & " months."

                    gLicenseDataStructure.gLicenseErrorMessage = strMessageLicenseAlmostExpiredLTM
                    SetToolTip(ButtonX2030OK, ToolTipStatusText.Text)
                    jnDoExtendedCheckToSeeIfWeShould(jnLicenseH.oRRLicensingResponse, ButtonX2030OK)
                Case Else
                    ToolTipStatusText.Text = "License expires in " & CInt(ts.Days / 30) & " months."
                    gLicenseDataStructure.gLicenseCanRunBatchesOrViewReports = True
                    UpgradeRenewCloudX2030.SetUpgradeRenewCloudState(0)
                    jnSetLabelVisibleSpecial(LabelXHelpUpgradeBlink, True, True)
                    LabelItem2.Visible = True
                    ' When the license file may be read-only, that warning replaces the
                    ' good-license message. The status text still shows the months remaining, so
                    ' the tooltip does not show the read-only state.
                    If jnLicenseH.gbLicenseKeyFileMayBeReadOnly Then
                        gLicenseDataStructure.gLicenseErrorMessage = strMessageFileMayBeReadOnly
                        SetToolTip(ButtonX2030OK, ToolTipStatusText.Text)
                        jnDoExtendedCheckToSeeIfWeShould(jnLicenseH.oRRLicensingResponse, ButtonX2030OK)
                    Else
                        gLicenseDataStructure.gLicenseErrorMessage = strMessageLicenseGood
                        SetToolTip(ButtonX2030OK, ToolTipStatusText.Text)
                        jnDoExtendedCheckToSeeIfWeShould(jnLicenseH.oRRLicensingResponse, ButtonX2030OK)
                    End If
            End Select
            '**********Start  "Options too like there are more than one way to look at reports"  **********
            Me.LabelItem1.Text = jnLicenseH.ShortName

            If jnLicenseH.IsDeveloperEditionActivated Then
                SetToolTip(Me.LabelItemDeveloperEdition, strMessageBuildActivation)
            Else
                SetToolTip(Me.LabelItemDeveloperEdition, strMessageFailBuildActivation)
            End If
            If jnLicenseH.IsViewerEnterpriseActivated Then
                SetToolTip(Me.LabelItemViewerEdition, strMessageViewActivation)
            Else

                SetToolTip(Me.LabelItemViewerEdition, strMessageFailViewActivation)

            End If

            If jnLicenseH.IsViewerDesktopActivated Then
                SetToolTip(Me.LabelItemViewerDesktopEdition, strMessageViewDestopActivation)
                ' The viewer desktop edition styles four more labels here than in the LTM and
                ' network branches, which style only LabelItem17 and LabelItem18 for it.
                jnSetStyleForLabelsInOptionsTab(Me, LabelItem17, LabelItem18)
                jnSetStyleForLabelsInOptionsTab(Me, LabelItem19, LabelItem20, LabelItem21, LabelItem22)
            Else

                SetToolTip(Me.LabelItemViewerDesktopEdition, strMessageViewDestopActivationOff)

            End If

            ' Batch settings appear only for batch licenses. The tooltip adds the allowed batch
            ' count, so a value of 5 reads as the activation message followed by " 5 batches.".
            If jnLicenseH.IsBatchActivated Then   '**********Start If License has a batch permission for a number of batches **********
                SetToolTip(Me.LabelItemBatchActivated, strMessageBatchActivation & " " & jnLicenseH.BatchEditionAllowed & " batches.")
                jnSetStyleForLabelsInOptionsTab(Me, LabelItem11, LabelItem12, LabelItem20)
                ' With an event server activated, the license's TCP/IP port is shown and the
                ' small-business checkbox is turned on. This method only ever turns it on, never
                ' off; without the event server, only the port label is cleared.
                If jnLicenseH.IsEventServerActivated And jnLicenseH.IsBatchActivated Then 'Start If License allows a Small Business batch Server
                    LabelItemPortNumber.Text = jnLicenseH.TCPIPPortNumber
                    If Not CheckboxX2030SmallBusiness.Checked Then
                        CheckboxX2030SmallBusiness.Checked = True
                    End If
                Else
                    LabelItemPortNumber.Text = ""
                End If
            End If
            SetToolTip(LabelItemLocationOfTheRRApp, strMessageLocationOfTheRRApp)
            ' LabelItem3 shows the INI file name without its extension.
            Me.LabelItem3.Text = jnFileGetNameNoExt(IniFileName)
            ' Only this branch sets the full-infinity flag, and it does so after all the label
            ' work for the pass is done.
            gLicenseDataStructure.gbCustomerIsFullInfinity = True
        ElseIf jnLicenseH.LicenseIsLTM Then
            ' LTM licenses always leave OK disabled at this point, whatever the check-in setting.
            ' The following expiry cases may still change it through
            ' jnDoExtendedCheckToSeeIfWeShould.
            SimpleLog2030.AuditTrailWrite("ReportRunner | Info: License is LTM")
            ' bIsLTMLicense is set to True here and is not cleared anywhere in this method, so it
            ' stays True on later passes.
            bIsLTMLicense = True
            ButtonX2030OK.Enabled = False

            LabelExpireWhen.Visible = True

            TextBoxXDateLastChecked.Text = jnLicenseH.ExpirationDate
            ' Days are counted the same way as in the infinity branch. From here on the expiry
            ' cases match those above case for case.
            Dim ts As TimeSpan = jnLicenseH.ExpirationDate - CDate(Now.ToShortDateString)
            Select Case ts.Days
                Case Is < cTime.ONE_WEEK
                    ToolTipStatusText.Text = "License expires in " & ts.Days & " days."
                    gLicenseDataStructure.gLicenseCanRunBatchesOrViewReports = True
                    UpgradeRenewCloudX2030.SetUpgradeRenewCloudState(ts.Days)
                    jnSetLabelVisibleSpecial(LabelXHelpUpgradeBlink, True, False)
                    jnSetLabelVisibleSpecial(LabelItem2, True, True)
                    gLicenseDataStructure.gLicenseErrorMessage = strMessageLicenseIsExpiredLTM
                    SetToolTip(ButtonX2030OK, ToolTipStatusText.Text)
                    jnDoExtendedCheckToSeeIfWeShould(jnLicenseH.oRRLicensingResponse, ButtonX2030OK)
                Case 0
                    ToolTipStatusText.Text = "License expires in " & ts.Days & " days."
                    gLicenseDataStructure.gLicenseCanRunBatchesOrViewReports = True
                    UpgradeRenewCloudX2030.SetUpgradeRenewCloudState(ts.Days)
                    jnSetLabelVisibleSpecial(LabelXHelpUpgradeBlink, True, False)
                    jnSetLabelVisibleSpecial(LabelItem2, True, True)
                    gLicenseDataStructure.gLicenseErrorMessage = strMessageLicenseIsExpiredLTM
                    SetToolTip(ButtonX2030OK, ToolTipStatusText.Text)
                    jnDoExtendedCheckToSeeIfWeShould(jnLicenseH.oRRLicensingResponse, ButtonX2030OK)
                Case cTime.ONE_WEEK + 1
                    ToolTipStatusText.Text = "License expires in " & ts.Days & " days."
                    gLicenseDataStructure.gLicenseCanRunBatchesOrViewReports = True
                    UpgradeRenewCloudX2030.SetUpgradeRenewCloudState(0)
                    jnSetLabelVisibleSpecial(LabelXHelpUpgradeBlink, True, True)
                    jnSetLabelVisibleSpecial(LabelItem2, True, True)
                    gLicenseDataStructure.gLicenseErrorMessage = strMessageLicenseAlmostExpiredLTM
                    SetToolTip(ButtonX2030OK, ToolTipStatusText.Text)
                    jnDoExtendedCheckToSeeIfWeShould(jnLicenseH.oRRLicensingResponse, ButtonX2030OK)
                Case 46 To 89 'Less than 3 months
                    UpgradeRenewCloudX2030.SetUpgradeRenewCloudState(1)
                    jnSetLabelVisibleSpecial(LabelXHelpUpgradeBlink, True, True)
                    LabelItem2.Visible = True
                    gLicenseDataStructure.gLicenseCanRunBatchesOrViewReports = True
                    ToolTipStatusText.Text = "License expires in " & CInt(ts.Days / 30) & " months."

                    gLicenseDataStructure.gLicenseErrorMessage = strMessageLicenseAlmostExpiredLTM
                    SetToolTip(ButtonX2030OK, ToolTipStatusText.Text)
                    jnDoExtendedCheckToSeeIfWeShould(jnLicenseH.oRRLicensingResponse, ButtonX2030OK)
                Case Else
                    ToolTipStatusText.Text = "License expires in " & CInt(ts.Days / 30) & " months."
                    gLicenseDataStructure.gLicenseCanRunBatchesOrViewReports = True
                    UpgradeRenewCloudX2030.SetUpgradeRenewCloudState(0)
                    jnSetLabelVisibleSpecial(LabelXHelpUpgradeBlink, True, True)
                    LabelItem2.Visible = True
                    If jnLicenseH.gbLicenseKeyFileMayBeReadOnly Then
                        gLicenseDataStructure.gLicenseErrorMessage = strMessageFileMayBeReadOnly
                        SetToolTip(ButtonX2030OK, ToolTipStatusText.Text)
                        jnDoExtendedCheckToSeeIfWeShould(jnLicenseH.oRRLicensingResponse, ButtonX2030OK)
                    Else
                        gLicenseDataStructure.gLicenseErrorMessage = strMessageLicenseGood
                        SetToolTip(ButtonX2030OK, ToolTipStatusText.Text)
                        jnDoExtendedCheckToSeeIfWeShould(jnLicenseH.oRRLicensingResponse, ButtonX2030OK)
                    End If
            End Select
            '**********Start  "Options too like there are more than one way to look at reports"  **********
            Me.LabelItem1.Text = jnLicenseH.ShortName
            ' In the LTM branch the developer-edition tooltips use the forms messages instead of
            ' the build messages used by the infinity and network branches.
            If jnLicenseH.IsDeveloperEditionActivated Then
                SetToolTip(Me.LabelItemDeveloperEdition, strMessageBuildActivationOnForms)
            Else
                SetToolTip(Me.LabelItemDeveloperEdition, strMessageBuildActivationOffForms)
            End If
            If jnLicenseH.IsViewerEnterpriseActivated Then
                SetToolTip(Me.LabelItemViewerEdition, strMessageViewActivation)
            Else
                SetToolTip(Me.LabelItemViewerEdition, strMessageViewActivationOff)
            End If

            If jnLicenseH.IsViewerDesktopActivated Then
                SetToolTip(Me.LabelItemViewerDesktopEdition, strMessageViewDestopActivationOff)
                jnSetStyleForLabelsInOptionsTab(Me, LabelItem17, LabelItem18)
            Else

                SetToolTip(Me.LabelItemViewerDesktopEdition, strMessageViewDestopActivationOff)

            End If
            ' The terminal-server tooltip is set only when that edition is activated. When it is
            ' not, the label keeps its current tooltip.
            If jnLicenseH.IsViewerTerminalServerActivated Then
                SetToolTip(Me.LabelItemViewerTerminalServerEdition, strMessageTerminalServerViewActivation)
                jnSetStyleForLabelsInOptionsTab(Me, LabelItem19, LabelItem20)
            End If
            ' LTM and network batch licenses style LabelItem9 and LabelItem10. The infinity branch
            ' styles LabelItem11, LabelItem12 and LabelItem20 instead.
            If jnLicenseH.IsBatchActivated Then   '**********Start If License has a batch permission for a number of batches **********
                SetToolTip(Me.LabelItemBatchActivated, strMessageBatchActivation & " " & jnLicenseH.BatchEditionAllowed & " batches.")
                jnSetStyleForLabelsInOptionsTab(Me, LabelItem9, LabelItem10)
                If jnLicenseH.IsEventServerActivated And jnLicenseH.IsBatchActivated Then 'Start If License allows a Small Business batch Server
                    LabelItemPortNumber.Text = jnLicenseH.TCPIPPortNumber
                    If Not CheckboxX2030SmallBusiness.Checked Then
                        CheckboxX2030SmallBusiness.Checked = True
                    End If
                Else
                    LabelItemPortNumber.Text = ""
                End If
            End If
            SetToolTip(LabelItemLocationOfTheRRApp, strMessageLocationOfTheRRApp)
            Me.LabelItem3.Text = jnFileGetNameNoExt(IniFileName)
        ElseIf jnLicenseH.LicenseIsNetwork Then

            ' Network licenses handle OK the same way as infinity licenses: it is disabled while a
            ' server check-in is required.
            If jnLicenseH.CheckInWithLicensingServer Then
                ButtonX2030OK.Enabled = False
            Else
                ButtonX2030OK.Enabled = True
            End If

            LabelExpireWhen.Visible = True

            TextBoxXDateLastChecked.Text = jnLicenseH.ExpirationDate
            ' A network license that must check in may trigger a repeat pass when it may be out of
            ' date. The expiry display below still runs for this pass.
            If jnLicenseH.CheckInWithLicensingServer Then
                'Check the RR account with the LS here
                If IsNetworkLicenseMayBeOutOfDate() Then
                    bReturnsValueB = True
                End If
            End If

            ' The day count and the case table work exactly as in the infinity branch, for example
            ' 100 days shows "3 months" (3.33 rounded).
            Dim ts As TimeSpan = jnLicenseH.ExpirationDate - CDate(Now.ToShortDateString)
            Select Case ts.Days
                Case Is < cTime.ONE_WEEK
                    ToolTipStatusText.Text = "License expires in " & ts.Days & " days."
                    gLicenseDataStructure.gLicenseCanRunBatchesOrViewReports = True
                    UpgradeRenewCloudX2030.SetUpgradeRenewCloudState(ts.Days)
                    jnSetLabelVisibleSpecial(LabelXHelpUpgradeBlink, True, False)
                    jnSetLabelVisibleSpecial(LabelItem2, True, True)
                    gLicenseDataStructure.gLicenseErrorMessage = strMessageLicenseIsExpiredLTM
                    SetToolTip(ButtonX2030OK, ToolTipStatusText.Text)
                    jnDoExtendedCheckToSeeIfWeShould(jnLicenseH.oRRLicensingResponse, ButtonX2030OK)
                Case 0
                    ToolTipStatusText.Text = "License expires in " & ts.Days & " days."
                    gLicenseDataStructure.gLicenseCanRunBatchesOrViewReports = True
                    UpgradeRenewCloudX2030.SetUpgradeRenewCloudState(ts.Days)
                    jnSetLabelVisibleSpecial(LabelXHelpUpgradeBlink, True, False)
                    jnSetLabelVisibleSpecial(LabelItem2, True, True)
                    gLicenseDataStructure.gLicenseErrorMessage = strMessageLicenseIsExpiredLTM
                    SetToolTip(ButtonX2030OK, ToolTipStatusText.Text)
                    jnDoExtendedCheckToSeeIfWeShould(jnLicenseH.oRRLicensingResponse, ButtonX2030OK)
                Case cTime.ONE_WEEK + 1
                    ToolTipStatusText.Text = "License expires in " & ts.Days & " days."
                    gLicenseDataStructure.gLicenseCanRunBatchesOrViewReports = True
                    UpgradeRenewCloudX2030.SetUpgradeRenewCloudState(0)
                    jnSetLabelVisibleSpecial(LabelXHelpUpgradeBlink, True, True)
                    jnSetLabelVisibleSpecial(LabelItem2, True, True)
                    gLicenseDataStructure.gLicenseErrorMessage = strMessageLicenseAlmostExpiredLTM
                    SetToolTip(ButtonX2030OK, ToolTipStatusText.Text)
                    jnDoExtendedCheckToSeeIfWeShould(jnLicenseH.oRRLicensingResponse, ButtonX2030OK)
                Case 46 To 89 'Less than 3 months
                    UpgradeRenewCloudX2030.SetUpgradeRenewCloudState(1)
                    jnSetLabelVisibleSpecial(LabelXHelpUpgradeBlink, True, True)
                    LabelItem2.Visible = True
                    gLicenseDataStructure.gLicenseCanRunBatchesOrViewReports = True
                    ToolTipStatusText.Text = "License expires in " & CInt(ts.Days / 30) & " months."

                    gLicenseDataStructure.gLicenseErrorMessage = strMessageLicenseAlmostExpiredLTM
                    SetToolTip(ButtonX2030OK, ToolTipStatusText.Text)
                    jnDoExtendedCheckToSeeIfWeShould(jnLicenseH.oRRLicensingResponse, ButtonX2030OK)
                Case Else
                    ToolTipStatusText.Text = "License expires in " & CInt(ts.Days / 30) & " months."
                    gLicenseDataStructure.gLicenseCanRunBatchesOrViewReports = True
                    UpgradeRenewCloudX2030.SetUpgradeRenewCloudState(0)
                    jnSetLabelVisibleSpecial(LabelXHelpUpgradeBlink, True, True)
                    LabelItem2.Visible = True
                    If jnLicenseH.gbLicenseKeyFileMayBeReadOnly Then
                        gLicenseDataStructure.gLicenseErrorMessage = strMessageFileMayBeReadOnly
                        SetToolTip(ButtonX2030OK, ToolTipStatusText.Text)
                        jnDoExtendedCheckToSeeIfWeShould(jnLicenseH.oRRLicensingResponse, ButtonX2030OK)
                    Else
                        gLicenseDataStructure.gLicenseErrorMessage = strMessageLicenseGood
                        SetToolTip(ButtonX2030OK, ToolTipStatusText.Text)
                        jnDoExtendedCheckToSeeIfWeShould(jnLicenseH.oRRLicensingResponse, ButtonX2030OK)
                    End If
            End Select

            '**********Start  "Options too like there are more than one way to look at reports"  **********
            Me.LabelItem1.Text = jnLicenseH.ShortName

            If jnLicenseH.IsDeveloperEditionActivated Then
                SetToolTip(Me.LabelItemDeveloperEdition, strMessageBuildActivation)
            Else
                SetToolTip(Me.LabelItemDeveloperEdition, strMessageFailBuildActivation)
            End If
            If jnLicenseH.IsViewerEnterpriseActivated Then
                SetToolTip(Me.LabelItemViewerEdition, strMessageViewActivation)
            Else
                SetToolTip(Me.LabelItemViewerEdition, strMessageFailViewActivation)
            End If

            If jnLicenseH.IsViewerDesktopActivated Then
                ' The network branch has its own viewer desktop messages. It also copies the
                ' encryption ID from the license again, the same value already stored before the
                ' server call.
                SetToolTip(Me.LabelItemViewerDesktopEdition, strMessageViewDestopActivationNetwork)
                jnSetStyleForLabelsInOptionsTab(Me, LabelItem17, LabelItem18)
                strCRCID_For_Encrypting = jnLicenseH.CRCID_For_Encrypting
            Else

                SetToolTip(Me.LabelItemViewerDesktopEdition, strMessageViewDestopActivationNetworkOff)

            End If
            ' The terminal-server tooltip and label styling for network licenses match the LTM
            ' branch.
            If jnLicenseH.IsViewerTerminalServerActivated Then
                SetToolTip(Me.LabelItemViewerTerminalServerEdition, strMessageTerminalServerViewActivation)
                jnSetStyleForLabelsInOptionsTab(Me, LabelItem19, LabelItem20)
            End If
            ' The batch count, port number and small-business checkbox are handled here as in the
            ' other branches.
            If jnLicenseH.IsBatchActivated Then   '**********Start If License has a batch permission for a number of batches **********
                SetToolTip(Me.LabelItemBatchActivated, strMessageBatchActivation & " " & jnLicenseH.BatchEditionAllowed & " batches.")
                jnSetStyleForLabelsInOptionsTab(Me, LabelItem9, LabelItem10)

                If jnLicenseH.IsEventServerActivated And jnLicenseH.IsBatchActivated Then 'Start If License allows a Small Business batch Server
                    LabelItemPortNumber.Text = jnLicenseH.TCPIPPortNumber
                    If Not CheckboxX2030SmallBusiness.Checked Then
                        CheckboxX2030SmallBusiness.Checked = True
                    End If
                Else

                    LabelItemPortNumber.Text = ""

                End If
            End If
            SetToolTip(LabelItemLocationOfTheRRApp, strMessageLocationOfTheRRApp)
            Me.LabelItem3.Text = jnFileGetNameNoExt(IniFileName)

        ElseIf jnLicenseH.LicenseIsActivation Then

            ' This branch is reached only when the license is an activation license and none of
            ' the earlier branches matched. The indicator call's return value is not used.
            IsRunReportStatusInd("Is License Activation from License Key - Computer")

            ' An activation license always asks whether it may be out of date. A True answer
            ' repeats the loop, and on that pass the activation request goes to the server again.
            If IsNetworkLicenseMayBeOutOfDate() Then
                bReturnsValueB = True
            End If

            ' The activation branch shows no expiry details and simply enables both buttons.
            ButtonX2030OK.Enabled = True
            ButtonXCancel2030.Enabled = True

        End If

        ' The reference is dropped at the end of each pass, and the next pass creates a new
        ' manager at the top of the loop.
        If Not jnLicenseH Is Nothing Then
            jnLicenseH = Nothing
        End If
    Loop

    ' The tail runs after the loop ends normally or through Exit Do, but not after the early Exit
    ' Sub. It turns off the verify button's hourglass tooltip first.
    jnEnableHideTooltipInvokerHourGlass(ButtonXVerify2030.GetType(), ButtonXVerify2030.Name)

    Me.Text = strMessageStatusVerified

    ' This re-enables the dialog buttons that were disabled at the start of the first pass.
    jnEnableDisableDialogButtons(Me, True)

End Sub
#End Region
End Class
