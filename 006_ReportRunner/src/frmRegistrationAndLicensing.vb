' Drives the license screen. On load it opens the license manager, shows the machine code and
' tries to activate whatever key is stored in licensekey.txt or held by the manager. The Activate
' button's caption doubles as its mode, so one click handler either validates and saves a key or,
' in change mode, unlocks the key box for a new entry. Deactivation asks three times, saves the
' returned deactivation code and deletes the key files. A hidden reset, revealed by
' double-clicking a panel, clears the license after a GUID-based confirmation. Activations and
' deactivations may send a notification through jnSendText.
Imports Report_Runner.VELTETIXDataID
Imports CodeFluent.Runtime
Imports CodeFluent.Runtime.Utilities
Imports System.IO
Imports System.Management
Imports Microsoft.Win32
Imports Twilio
Imports Twilio.Rest.Api.V2010.Account
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports System.ComponentModel
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Threading.Thread
Imports System.Security.Cryptography
Imports System.Data.OleDb
Imports LogicNP.CryptoLicensing
Imports LogicNP.ShellObjects
Imports System.Speech.Synthesis
Imports Microsoft.Win32.TaskScheduler
Imports System.ServiceProcess
Imports System.Net.Mail
Imports System.DirectoryServices
Imports System.Web
Imports System.Web.UI
Imports DevComponents.DotNetBar

Public Class frmRegistrationAndLicensing

    ''' <summary>
    ''' Created in Load by OpenLicenseManagerFile and used by every license action on the form; it
    ''' is released when the form closes.
    ''' </summary>
    Private jnLicenseManager As jnClassLicenseManager
    ''' <summary>
    ''' The Activate button's caption is compared with this text to choose the click branch, so
    ''' changing either caption string changes which branch runs.
    ''' </summary>
    Private strActivateText As String = "Activate"
    Private strChangeText As String = "Your Report Runner Current License Has Been Reset, So You May Enter a New Report Runner License Key below !"
    ''' <summary>
    ''' Friend so that code outside the form can set it before Load. While it is True,
    ''' jnSetLicenseKey does nothing, and a successful deactivation sets it.
    ''' </summary>
    Friend bDeactivated As Boolean = False
    ''' <summary>
    ''' True only while Load runs, so the automatic activation it triggers skips the
    ''' support-notification prompt.
    ''' </summary>
    Private bLoading As Boolean = False

#Region "Form Events"

    ''' <summary>
    ''' Drops the manager reference so a reopened form starts from a fresh OpenLicenseManagerFile
    ''' call.
    ''' </summary>
    Private Sub frmRegistrationAndLicensing_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        jnLicenseManager = Nothing
    End Sub 'Form Closed

#End Region

#Region "Key Presses"
    ''' <summary>
    ''' KeyDown and KeyUp both check Caps Lock, so one keystroke with Caps Lock on can warn and beep
    ''' twice.
    ''' </summary>
    Private Sub frmRegistrationAndLicensing_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If jnIsCapsLockOn() Then
            jnShowCapsLockWarning()
            Beep()
        End If
    End Sub

    Private Sub frmRegistrationAndLicensing_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If jnIsCapsLockOn() Then
            jnShowCapsLockWarning()
            Beep()
        End If
    End Sub
#End Region

#Region "Form Load"

    Private Sub frmRegistrationAndLicensing_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Set before jnSetLicenseKey, which may call the Activate handler, and cleared only after
        ' it returns.
        bLoading = True
        LabelLicenseMessage.Text = ""
        Me.jnLicenseManager = OpenLicenseManagerFile()
        Me.TextBoxSeedKeyMachineCode.Text = jnLicenseManager.jnGetMachineCode()  'machine code entry box
        Call jnSetLicenseKey()
        bLoading = False
    End Sub 'Form Load

#End Region

#Region "License Management Methods"

    Private Sub jnSetLicenseKey()
        If bDeactivated = False Then
            Dim sErrorMessage As String = ""
            ' The value is treated as the stored key text, not as an error. If the file yields
            ' nothing, the manager's own saved license code is used instead.
            sErrorMessage = jnLicenseManager.jnReadLicenseKeyFile(jnGlobalConfig.gMireNiaFolder & "licensekey.txt").Trim()
            If sErrorMessage.Trim() = "" Then
                sErrorMessage = jnLicenseManager.jnGetLicenseCode()
                If sErrorMessage.Trim() <> "" Then
                    Me.TextBoxLicenseKey.Text = sErrorMessage.Trim()
                    Me.TextBoxLicenseKey.Enabled = False
                    ' The caption is set to the change text before the click, so the handler takes
                    ' its else branch: it re-enables the key box, sets the caption back to
                    ' Activate and disables the other license buttons.
                    Me.jnButtonActivate.Text = strChangeText
                    JnButtonActivate_Click(Me, Nothing)
                    Return
                End If
            Else
                ' The prefix checks run in this order, each on the trimmed result of the one
                ' before. The literal lengths match the counts passed: 19, 14 and 17 characters.
                If Strings.Left(sErrorMessage.Trim(), 19) = "RRLAntiVirusREMOVED" Then
                    jnLog("Removed Antivirus Marker From License Key")
                    sErrorMessage = jnStripStringLeftOf(sErrorMessage.Trim(), 19, "RRLAntiVirusREMOVED")
                End If
                If Strings.Left(sErrorMessage.Trim(), 14) = "(InstallTime)=" Then
                    jnLog("Removed Install Time From License Key")
                    sErrorMessage = jnStripStringLeftOf(sErrorMessage.Trim(), 14, "(InstallTime)=")
                End If
                If Strings.Left(sErrorMessage.Trim(), 17) = "(InstallEdition)=" Then
                    jnLog("Removed Install Edition From License Key")
                    sErrorMessage = jnStripStringLeftOf(sErrorMessage.Trim(), 17, "(InstallEdition)=")
                End If
                Me.TextBoxLicenseKey.Text = sErrorMessage.Trim() 'store on form current license Code
                ' The handler takes its activation branch only if the button caption currently
                ' equals strActivateText.
                JnButtonActivate_Click(Me, Nothing)
            End If
        End If

    End Sub 'jn Set License Key

#End Region

#Region "Buttons"

#Region "Activate Button"

    Private Sub JnButtonActivate_Click(sender As Object, e As EventArgs) Handles jnButtonActivate.Click

        LabelLicenseMessage.Text = "" 'clear screen label message

        ' Activate mode validates the entered key. Any other caption means change mode, handled in
        ' the final else branch.
        If jnButtonActivate.Text = strActivateText Then

            If TextBoxLicenseKey.Text.Trim() = "" Then
                JnMsgBoxTimer("Please enter the Report Runner License Number to perform Activation")
                ' This return comes before the form is disabled, so no re-enable is needed.
                Return
            End If
            jnButtonActivate.Text = "Please Wait While Report Runner is being Activated . . . "
            ' The whole form stays disabled until the Me.Enabled = True at the end of the handler.
            Me.Enabled = False
            jnGlobalConfig.jnSaveConfig()
            jnLog("Report Runner License Activation Started...")

            ' The raw key, prefixes included, is written before it is checked. A failed write only
            ' shows a message, and activation continues.
            If Not gWriteTextToFileNetwork(jnGlobalConfig.gMireNiaFolder & "licensekey.txt", TextBoxLicenseKey.Text.Trim(), True) Then
                MessageBox.Show("Unable to save the License Key file to " & jnGlobalConfig.gMireNiaFolder & " Please check the folder permissions.")
            End If

            jnLog("Activating License Key: " & TextBoxLicenseKey.Text)
            jnLicenseManager.jnSetLicenseKey(TextBoxLicenseKey.Text)
            ' For status 1 the stored code is removed and the key is set again before the check
            ' below.
            If jnLicenseManager.jnIsLicenseStatus(1) Then
                jnLicenseManager.jnRemoveLicenseCode()
                jnLicenseManager.jnSetLicenseKey(TextBoxLicenseKey.Text)
            End If

            ' Both success paths load the details and reapply report security; only a full
            ' (non-evaluation) license plays the completion sound.
            If jnLicenseManager.jnCheckLicense(True) Then
                If jnLicenseManager.jnIsEvaluationLicense() Then
                    jnLicenseManager.jnLoadLicenseDetails()
                    Call SetupFormForJNReportSecurity()
                    LabelLicenseMessage.Text = "Evaluation License Activated for " & jnGlobalConfig.gCustomerName
                Else
                    jnLicenseManager.jnLoadLicenseDetails()
                    Call SetupFormForJNReportSecurity()
                    LabelLicenseMessage.Text = "License Activated for " & jnGlobalConfig.gCustomerName
                    jnPlaySound(jnMedia.Sound_Batch_Complete)
                End If
                ' The machine code is saved only after a successful check.
                jnLicenseManager.jnSaveMachineCode(jnLicenseManager.jnGetMachineCode())
                LabelActivationMessage.ForeColor = System.Drawing.Color.Green
                LabelLicenseMessage.ForeColor = System.Drawing.Color.Green
                Panel2.BackColor = System.Drawing.Color.Honeydew

                ' The same three prefixes removed in jnSetLicenseKey are stripped here, so the
                ' saved license code lacks them while licensekey.txt keeps the raw text.
                Dim sLicense As String = TextBoxLicenseKey.Text
                If Strings.Left(sLicense.Trim(), 19) = "RRLAntiVirusREMOVED" Then
                    sLicense = jnStripStringLeftOf(sLicense.Trim(), 19, "RRLAntiVirusREMOVED")
                End If
                If Strings.Left(sLicense.Trim(), 14) = "(InstallTime)=" Then
                    sLicense = jnStripStringLeftOf(sLicense.Trim(), 14, "(InstallTime)=")
                End If
                If Strings.Left(sLicense.Trim(), 17) = "(InstallEdition)=" Then
                    sLicense = jnStripStringLeftOf(sLicense.Trim(), 17, "(InstallEdition)=")
                End If
                jnLicenseManager.jnSaveLicenseCode(sLicense)
                jnButtonActivate.Text = strChangeText
                TextBoxLicenseKey.Enabled = False

                ' A failure while prompting or sending is only logged and does not undo the
                ' activation.
                Try
                    If Not bLoading Then
                        If jnMsgBoxYesNo("Would you like to notify Report Runner Support of this License Activation ?") = MsgBoxResult.Yes Then
                            Dim sSubject As String = "RRL - License Activated"
                            Call jnSendText(sSubject, "Machine: " & Environment.MachineName & " Activated: " & Now.ToString() & " - " & Environment.OSVersion.ToString() & ": " & LabelLicenseMessage.Text & "<B>Thanks For Using</B> <U>RRL</U><BR>")
                            Me.Focus()
                        End If
                    End If
                Catch ex As Exception
                    jnLog("Unable to Send License Notification: " & ex.Message)
                End Try
                jnLog("License Activation Result: " & LabelLicenseMessage.Text)

            Else
                ' The caption is set to the change text here as well, so the next click unlocks
                ' the key box for another attempt.
                LabelLicenseMessage.Text = jnLicenseManager.jnExceptionMessage
                jnButtonActivate.Enabled = True
                jnButtonActivate.Text = strChangeText
                LabelActivationMessage.ForeColor = System.Drawing.Color.Maroon
                LabelLicenseMessage.ForeColor = System.Drawing.Color.Maroon
                Panel2.BackColor = System.Drawing.Color.MistyRose
                jnPlaySound(jnMedia.Sound_Batch_Error)
                jnLog("License Activation Failed: " & jnLicenseManager.jnExceptionMessage)

            End If
            ' The deactivate, reset and status buttons are enabled after both success and failure.
            Me.JnButtonDeactivateLicense.Enabled = True
            Me.JnButtonResetLicense.Enabled = True
            Me.JnButtonControlCheckLicStatus.Enabled = True
        Else
            ' Change mode: the key box is reopened with its text selected for replacement, and the
            ' other license buttons stay off until the next activation.
            Me.TextBoxLicenseKey.Enabled = True
            Me.jnButtonActivate.Text = strActivateText
            Me.JnButtonDeactivateLicense.Enabled = False
            Me.JnButtonResetLicense.Enabled = False
            Me.JnButtonControlCheckLicStatus.Enabled = False
            Me.TextBoxLicenseKey.SelectAll()
            Me.TextBoxLicenseKey.Focus()
        End If
        Me.Enabled = True
    End Sub 'jnButton Activate

#End Region

#Region "Close Button"

    Private Sub JnButtonClose_Click(sender As Object, e As EventArgs) Handles JnButtonClose.Click
        CloseOut(Me)
    End Sub 'Close Button Click

#End Region

#Region "Turn On and Off Specific Buttons"

    ''' <summary>
    ''' Disables the machine code box and all five buttons, including Close.
    ''' </summary>
    Private Sub ButtonsOff()
        Me.TextBoxSeedKeyMachineCode.Enabled = False
        Me.jnButtonActivate.Enabled = False
        Me.JnButtonDeactivateLicense.Enabled = False
        Me.JnButtonResetLicense.Enabled = False
        Me.JnButtonControlCheckLicStatus.Enabled = False
        Me.JnButtonClose.Enabled = False
    End Sub 'Turn Off Buttons

    ''' <summary>
    ''' Re-enables the same six controls that ButtonsOff disables.
    ''' </summary>
    Private Sub ButtonsOn()
        Me.TextBoxSeedKeyMachineCode.Enabled = True
        Me.jnButtonActivate.Enabled = True
        Me.JnButtonDeactivateLicense.Enabled = True
        Me.JnButtonResetLicense.Enabled = True
        Me.JnButtonControlCheckLicStatus.Enabled = True
        Me.JnButtonClose.Enabled = True
    End Sub 'Turn On Buttons

#End Region

#Region "Deactivate Lick Button"

    Private Sub JnButtonDeactivateLicense_Click(sender As Object, e As EventArgs) Handles JnButtonDeactivateLicense.Click

        ' Any answer other than No counts as consent. AndAlso stops at the first No, so the third
        ' prompt appears only after the second is accepted.
        If jnMsgBoxYesNo("Are you sure you wish to Deactivate the Report Runner License on this machine ?") <> MsgBoxResult.No Then

            If jnMsgBoxYesNo("Deactivating will stop all Batches and Report viewing until a License is Activated again. Continue ?") <> MsgBoxResult.No AndAlso jnMsgBoxYesNo("Re-Activate Will Reset Schedules Permanently. Deactivate Now ?") <> MsgBoxResult.No Then

                Call jnClearTextBoxFields(Me)
                LabelLicenseMessage.Text = ""

                Try
                    If jnLicenseManager.jnIsLicensed() Then

                        ' An empty returned code is taken as failure. A non-empty one is saved and
                        ' shown in the key box, highlighted, so the user can see it.
                        Dim sLicense As String = jnLicenseManager.jnDeactivateLicense()
                        jnLog("La Licencia está desactivada. " & sLicense)
                        If sLicense.Trim() <> "" Then
                            jnLicenseManager.jnSaveDeactivationCode(sLicense)
                        End If

                        If sLicense.ToString().Trim() <> "" Then
                            LabelLicenseMessage.Text = "Report Runner License has been Deactivated!"
                            TextBoxLicenseKey.Text = sLicense
                            TextBoxLicenseKey.BackColor = System.Drawing.Color.LightYellow
                            TextBoxLicenseKey.Enabled = True
                            jnGlobalConfig.gLicenseCanRunBatchesOrViewReports = False
                            ' Removing licensekey.txt and its .bak copy stops the next Load from
                            ' reading the old key back and re-activating it.
                            If jnFileExists(jnGlobalConfig.gMireNiaFolder & "licensekey.txt") Then
                                jnDeleteFile(jnGlobalConfig.gMireNiaFolder & "licensekey.txt")
                            End If
                            If jnFileExists(jnGlobalConfig.gMireNiaFolder & "licensekey.bak") Then
                                jnDeleteFile(jnGlobalConfig.gMireNiaFolder & "licensekey.bak")
                            End If
                            ' Makes jnSetLicenseKey skip automatic activation for this form
                            ' instance.
                            bDeactivated = True
                            Panel2.BackColor = System.Drawing.Color.MistyRose

                            Try
                                MessageBox.Show("Your Report Runner License has been Deactivated on this machine. Batches and Reports will not run until a License is Activated again.", "License Deactivated")
                                Dim sSubject As String = "RRL - License Deactivated"
                                Call jnSendText(sSubject, "Machine: " & Environment.MachineName & " Deactivated: " & Now.ToString() & " - " & Environment.OSVersion.ToString() & " License Code: " & sLicense & "<B>Thanks For Using</B> <U>RRL</U><BR>")
                                Me.Focus()
                            Catch ex As Exception
                                jnLog("Unable to Send License Notification: " & ex.Message)
                            End Try
                        Else
                            jnLog("Report Runner License Deactivation Returned No License Code")
                            MessageBox.Show("Report Runner License has NOT been Deactivated. Please Try Again!")
                        End If

                    Else
                        ' When no license is active, the form just reports it and closes.
                        JnMsgBoxTimer("La licencia ya está desactivada.")
                        Me.Close()
                    End If
                Catch ex As Exception
                    JnMsgBoxTimer("Report Runner License has NOT been Deactivated Properly! " & ex.Message)
                    Me.Close()
                End Try
                JnButtonClose.Enabled = True
            End If

        End If
    End Sub 'jnButton Deactivate

#End Region

#Region "Reset License Button"
    Private Sub JnButtonResetLicense_Click(sender As Object, e As EventArgs) Handles JnButtonResetLicense.Click

        ' Or evaluates both tests. The GUID box is hidden until Panel1 is double-clicked, which
        ' fills it with a 36-character GUID, so the 11-character minimum is only met after that.
        If TextBoxGUID.Text.Trim().Length < 11 Or TextBoxGUID.Visible = False Then
            JnMsgBoxTimer("Report Runner License Number or Machine ID is NOT correct...")
            Return
        End If

        Dim strLicense As String = jnInputBox("", "Confirm RRL License Reset", "").Trim()

        ' The entry is accepted if it decrypts to the displayed GUID or equals "RR" followed by
        ' it. For example, with GUID abc…, typing RRabc… passes.
        If jnDecryptString(strLicense, "") = TextBoxGUID.Text.Trim() Or strLicense = "RR" & TextBoxGUID.Text.Trim() Then

            Call jnClearTextBoxFields(Me)
            ' The config is saved before the global license fields below are overwritten.
            jnGlobalConfig.jnSaveConfig()
            jnLicenseManager.jnRemoveLicenseCode()
            TextBoxLicenseKey.Text = ""
            ' The license code is saved as an empty string, replacing any stored code.
            jnLicenseManager.jnSaveLicenseCode(TextBoxLicenseKey.Text)
            Panel2.BackColor = System.Drawing.Color.MistyRose
            jnGlobalConfig.gCustomerName = "None"
            jnGlobalConfig.gLicenseEdition = "None"
            jnGlobalConfig.gCustomerRenewalDate = "N/A"
            jnGlobalConfig.gLicenseCanRunBatchesOrViewReports = False
            LabelLicenseMessage.Text = "Report Runner License has been Reset."
            Call SetupFormForJNReportSecurity()
            Me.Close()
            Return

        End If

        ' Reached when the confirmation matches neither accepted form; nothing has been changed at
        ' this point.
        JnMsgBoxTimer("Your License Was Not Reset and/or Is Not Valid. Please Try Again!")

    End Sub 'jnReset Button Click

#End Region

#End Region

#Region "License Activation Label"

    ''' <summary>
    ''' Each of these labels opens a fixed help link in the browser.
    ''' </summary>
    Private Sub LabelX1_Click(sender As Object, e As EventArgs) Handles LabelX1.Click
        Call jnRunInternetBrowser(jnRRLYoutubeVideosURL, True)
    End Sub

    Private Sub LabelXShedulerVideo_Click_1(sender As Object, e As EventArgs) Handles LabelXShedulerVideo.Click
        Call jnRunInternetBrowser(jnRRLMakingABatchScheduleViaScheduler, True)
    End Sub

    Private Sub LabelX2_Click(sender As Object, e As EventArgs) Handles LabelX2.Click
        Call jnRunInternetBrowser(jnRRLMakingThrottleQueueEntries, True)
    End Sub

#End Region
    Private Sub Panel1_DoubleClick(sender As Object, e As EventArgs) Handles Panel1.DoubleClick
        ' Each double-click makes a new GUID, so a confirmation prepared for an earlier GUID no
        ' longer matches.
        Me.TextBoxGUID.Text = Guid.NewGuid().ToString()
        Me.TextBoxGUID.Visible = True
        Me.JnButtonResetLicense.Visible = True
    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub
End Class
