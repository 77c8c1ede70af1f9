' Handles startup licensing and administrator logon for the main ribbon form, and gates the admin
' ribbon buttons and two enterprise file-editing actions. On load, licensing is re-evaluated for
' the server account or the current Windows user. The stored license code is authenticated once,
' and that flag chooses enterprise or demo features before the authorized level and permissions
' are set. The logon button encrypts the typed password twice, checks it, recomputes licensing and
' permissions, and then disables the admin buttons. The two enterprise actions share
' clsSharedMutex: each sets a name and a zero wait, opens its file only when the lock is obtained,
' and releases it afterwards.
Imports System.Data.SqlClient
Imports System.Speech.Synthesis
Imports System.IO
Imports System.Runtime.InteropServices
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DevComponents.DotNetBar
Imports Report_Runner.cShareData
Imports Twilio.Rest.Api

Partial Public Class frmMAINMireNiaMaster
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    ''' <summary>
    ''' gbAuthenticated must be assigned before jnEvaluateAuthorizedLevel runs, because that call
    ''' reads it to work out the admin level; permissions are set only after that.
    ''' </summary>
    Private Sub frmMAINMireNiaMaster_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        p_gAppData.gbInitialStartup = My.Settings.bInitialStartup
        ' In server mode, licensing is keyed to the configured server account instead of the
        ' interactive user name.
        If p_gWinNT_User.jnIsThisServer Then
            gfRethinkLicensing(Me, p_gWinNT_User.gThisServerAccount)
        Else
            gfRethinkLicensing(Me, p_gWinNT_User.jnUserName)
        End If

        ' Authenticate is called once and any subsequent access to p_gAppData.gbAuthenticated is checked.  It
        '   is up to the calling routine to check it and authenticate correctly.  If not authenticated, 
        '   program should assume default/trial mode
        p_gAppData.gbAuthenticated = clsLicensing.jnAuthenticate(p_gsEncryptedLicenseCode_v7)
        If p_gAppData.gbAuthenticated Then
            ' Enable any Enterprise features
            EnableEnterpriseFeatures(Me)
        Else
            ' Enable default (DEMO/Trial mode)
            EnableDemoFeatures(Me)
        End If

        ' If auto-update
        SyncFusionAutoUpdate(Me, My.Settings.bAutoUpdate)

        ' See if the user can login to Admin
        p_gAppData.enumAuthorizedLevel = clsSecurity.jnEvaluateAuthorizedLevel(p_gWinNT_User, p_gAppData.gbAuthenticated)

        bAdminStartupComplete = My.Settings.bAdminStartupComplete

        ' DO NOT CHANGE WITHOUT UNDERSTANDING ANY RAMIFICATIONS
        ' The next section is performed to create all the permissions if they do not exist in the 
        '   global array so just the admin can go into data.aspx for the admin to establish 
        '   permissions
        gfSetPermissions(Me, My.Settings.gsDefaultViewerApp)

        ' Initialize form values
        gfInitializeForms()
    End Sub

    Private Sub ButtonLogon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' The password goes through jnEncrypt twice, so whatever jnAuthenticateUser and
            ' jnEvaluateAuthorization compare it against must be in the same twice-encrypted form.
            Dim sCodeToUse As String = clsCrypt.jnEncrypt(clsCrypt.jnEncrypt(txtLogonPassword.Text))
            ' Need if logged in and logoff set to display login prompts for STEALTH to produce logon screen
            Dim bLogoff As Boolean = My.Settings.bLogoff

            ' A result of 0 covers both a wrong password and a cancelled prompt; either case is
            ' shown to the user and recorded as a failed task.
            If clsSecurity.jnAuthenticateUser(sCodeToUse, "", bLogoff) = 0 Then
                Dim vResult As MsgBoxResult = MsgBox("Either illegal password entered or you cancelled without entering a password." _
                       , Global.Microsoft.VisualBasic.MsgBoxStyle.OkOnly Or Global.Microsoft.VisualBasic.MsgBoxStyle.SystemModal Or Global.Microsoft.VisualBasic.MsgBoxStyle.Exclamation _
                       , Nothing)

                clsWorkOnData.jnSetTaskFailed(
                    String.Concat("Closing application due to problem with Administrator Password"))
            Else
                ' On a passing password, the authenticated flag comes from saved settings rather
                ' than from the license check done at load. Licensing and permissions are then
                ' recomputed for the typed password.
                If clsSecurity.jnEvaluateAuthorization(sCodeToUse) Then
                    p_gAppData.gbAuthenticated = My.Settings.bAuthenticatedCal_v6p
                    gfRethinkLicensing(Me, txtLogonPassword.Text)
                    gfSetPermissions(Me, My.Settings.gsDefaultViewerApp)
                Else
                    ' Enable default (DEMO/Trial mode)
                    EnableDemoFeatures(Me)

                    jnMessageBoxShow(Parse(
                        "Sorry, it appears you cannot login with that password. Try again or select an Administrator Logon that works on your computer. Remember that some types of User accounts (Standard, Power) cannot access an Administrator protected area."))

                    ' Licensing is re-run even after a rejected password, after demo features have
                    ' been switched on.
                    gfRethinkLicensing(Me, txtLogonPassword.Text)
                End If ' jnEvaluateAuthorization
            End If
            ' Every path that reaches this line clears the box, so the plain-text password does
            ' not stay on screen.
            txtLogonPassword.Text = ""

            ' This runs after every attempt, a successful one included, so the admin buttons end
            ' up disabled until jnEnableInterface is called.
            jnDisableInterface()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Disables the same thirteen buttons that jnEnableInterface enables. A button added to one
    ''' list must also be added to the other, or it will stay stuck on or off.
    ''' </summary>
    Public Sub jnDisableInterface()
        ButtonAdministrator.Enabled = False

        ButtonItemLaunchJNRRB.Enabled = False
        ButtonItemLaunchJNRRV.Enabled = False

        ButtonItemDefineEnterpriseReports.Enabled = False
        ButtonItemAdminDefineUsers.Enabled = False
        ButtonItemAdminBusinessInfo.Enabled = False
        ButtonItemOrganizationDataModel.Enabled = False
        ButtonItemAdminAppSettings.Enabled = False
        ButtonItemViewerSettings.Enabled = False
        ButtonItemLicensingRegistration.Enabled = False
        ButtonItemEventsTable.Enabled = False
        ButtonItemResults.Enabled = False
        ButtonItemTrackingLogs.Enabled = False
    End Sub

    ''' <summary>
    ''' Exact mirror of jnDisableInterface, kept in the same order so the two lists are easy to
    ''' compare.
    ''' </summary>
    Private Sub jnEnableInterface()
        ButtonAdministrator.Enabled = True

        ButtonItemLaunchJNRRB.Enabled = True
        ButtonItemLaunchJNRRV.Enabled = True

        ButtonItemDefineEnterpriseReports.Enabled = True
        ButtonItemAdminDefineUsers.Enabled = True
        ButtonItemAdminBusinessInfo.Enabled = True
        ButtonItemOrganizationDataModel.Enabled = True
        ButtonItemAdminAppSettings.Enabled = True
        ButtonItemViewerSettings.Enabled = True
        ButtonItemLicensingRegistration.Enabled = True
        ButtonItemEventsTable.Enabled = True
        ButtonItemResults.Enabled = True
        ButtonItemTrackingLogs.Enabled = True
    End Sub

    ''' <summary>
    ''' The link target is looked up through Parse by key, and the stealth setting is passed through
    ''' to the browser launch unchanged.
    ''' </summary>
    Private Sub ButtonItemJNRR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Click event opens a Browser window with the Web site or hyperlink
        LaunchWebBrowser(Parse("gsMireNiaHomePage"), My.Settings.bStealth)
    End Sub

    Private Sub ButtonItemTwitterUpdates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        LaunchWebBrowser(Parse("gsFacebook"), My.Settings.bStealth)
    End Sub

    Private Sub ButtonItemOrderJNRR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Click event opens a Browser window with the Web site or hyperlink
        LaunchWebBrowser(Parse("gsMireNia"), My.Settings.bStealth)
    End Sub

    Private Sub ButtonItemDownloads_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        LaunchWebBrowser(Parse("gsFacebook"), My.Settings.bStealth)
    End Sub

    ''' <summary>
    ''' Shutdown is handed to jnTerminateApplication with this form as the owner.
    ''' </summary>
    Private Sub ButtonItemCloseAndExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        jnTerminateApplication(Me)
    End Sub

    ''' <summary>
    ''' Restores this form's saved window state first. The process path comes from jnAppDirectory,
    ''' and the arguments come from jnEditionSwitch applied to the executable name.
    ''' </summary>
    Private Sub ButtonItemLaunchJNRRB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ShowFormPreviouslyVisited(Me, My.Settings.ThisFormWindowState)
        Dim pProc As Process = System.Diagnostics.Process.Start(clsFiles.jnAppDirectory, clsFiles.jnEditionSwitch("JNRRB.exe"))
    End Sub

    Private Sub ButtonItemLaunchJNRRV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ShowFormPreviouslyVisited(Me, My.Settings.ThisFormWindowState)
        Dim pProc As Process = System.Diagnostics.Process.Start(clsFiles.jnAppDirectory, clsFiles.jnEditionSwitch("JNRR.exe"))
    End Sub

    Private Sub ButtonItemDefineEnterpriseReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The task is logged as started before the file check, so a missing file appears in the
        ' log as a started task followed by a failure.
        clsWorkOnData.jnSetTaskStarted(Parse("Select Enterprise Users for Enterprise Viewer, waiting indefinitely to open"))

        ' If Enterprise
        If Not clsFiles.jnIfFileExists(p_gAppData.gViewerEnterpriseReportsFile) Then
            clsWorkOnData.jnSetTaskFailed(Parse("Enterprise ReportsFile not credible: '" & p_gAppData.gViewerEnterpriseReportsFile & "'"))
            Return
        End If

        ' clsSharedMutex is one shared object, so its name and wait time must be set before each
        ' jnObtainMutex call. A wait of 0 means a holder elsewhere sends control straight to the
        ' in-use message.
        With clsSharedMutex
            ._MutexName = "Enterprise Reports"
            ._WaitTimeInSeconds = 0
            If clsSharedMutex.jnObtainMutex() Then
                clsWorkOnData.jnSetTaskComplete(Parse(String.Concat("Got '", clsSharedMutex.gMutexUser, "', execute it")))

                clsWorkOnData.jnSetTaskStarted(Parse(String.Concat("Processing Enterprise Reports ", p_gAppData.gViewerEnterpriseReportsFile, " with file editor: ", clsFiles.gAppFileEditor)))
                ' Opens the reports file with the configured editor, then trims the tracking log
                ' into RichTextBoxLog while the lock is still held.
                clsFiles.StartProcess(p_gAppData.gViewerEnterpriseReportsFile)

                ' Only do the logging if it kept with the original, un-terminated instance
                clsCopyAllFiles.jnTrimTrackingLog(clsFiles.gsLogFilePath, Me.RichTextBoxLog)
            Else
                ' Mutex not obtained
                jnSendMessage(Parse("Enterprise Reported in use by " & clsSharedMutex.gMutexUser))
            End If

            ' Called on both branches, so the shared mutex is ended whether or not it was
            ' obtained.
            clsSharedMutex.jnEndMutex()
        End With

        ' Completion is logged on every path past the file check, including when the mutex was
        ' busy.
        clsWorkOnData.jnSetTaskComplete(Parse("End of code processing routine for Enterprise Reports Maintenance"))
    End Sub

    ''' <summary>
    ''' Follows the same steps as the reports routine but uses the users file and the mutex name
    ''' "Enterprise Users". Because the names differ, one user can hold the reports lock while
    ''' another holds the users lock.
    ''' </summary>
    Private Sub ButtonItemAdminDefineUsers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        clsWorkOnData.jnSetTaskStarted(Parse("Select Enterprise Users for Enterprise Viewer, waiting indefinitely to open"))

        ' If Enterprise
        If Not clsFiles.jnIfFileExists(p_gAppData.gViewerEnterpriseUsersFile) Then
            clsWorkOnData.jnSetTaskFailed(Parse("Enterprise ReportsFile not credible: '" & p_gAppData.gViewerEnterpriseUsersFile & "'"))
            Return
        End If

        With clsSharedMutex
            ._MutexName = "Enterprise Users"
            ._WaitTimeInSeconds = 0
            If clsSharedMutex.jnObtainMutex() Then
                clsWorkOnData.jnSetTaskComplete(Parse(String.Concat("Got '", clsSharedMutex.gMutexUser, "', execute it")))

                clsWorkOnData.jnSetTaskStarted(Parse(String.Concat("Processing Enterprise Users ", p_gAppData.gViewerEnterpriseUsersFile, " with file editor: ", clsFiles.gAppFileEditor)))
                ' The editor is launched on the users file while the lock is held, and the
                ' tracking log is trimmed afterwards.
                Dim dlgResult As DialogResult = clsFiles.StartProcess(p_gAppData.gViewerEnterpriseUsersFile)

                ' Only do the logging if it kept with the original, un-terminated instance
                clsCopyAllFiles.jnTrimTrackingLog(clsFiles.gsLogFilePath, Me.RichTextBoxLog)
            Else
                ' Mutex not obtained
                jnSendMessage(Parse("Enterprise Users in use by " & clsSharedMutex.gMutexUser))
            End If

            ' Ended on both branches, the same as the reports routine, so the next click starts
            ' from a released mutex.
            clsSharedMutex.jnEndMutex()
        End With

        ' Logged on every path that got past the file-existence check.
        clsWorkOnData.jnSetTaskComplete(Parse("End of code processing routine for Enterprise Users Maintenance"))
    End Sub
End Class
