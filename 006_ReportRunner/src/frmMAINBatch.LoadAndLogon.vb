' Handles the batch form's startup and the user's logon. The Load handler first activates the
' Chilkat license and stops there if activation fails. It then applies INI settings to the ribbon,
' shows the splash screen and authenticates. Depending on the result it either fills the batch
' trees or locks the interface, then fills the jurisdiction combo and shows any license messages.
' The logon button repeats authentication with a typed access code. On success it unlocks the same
' controls that jnDisableInterface locked. The flag clsMain.gbAuthenticated, shared between these
' paths, decides what the user may reach.
Option Explicit On
Imports System.Data.OleDb
Imports System.Net.Mail
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports CrystalDecisions.Windows
Imports CrystalDecisions.Windows.Forms
Imports System.Security.Cryptography
Imports DevComponents.AdvTree
Imports jnReportSupport.ExportFunctions
Imports Report_Runner.frmSplash
Imports Report_Runner.frmReportParmeters
Imports DevComponents.DotNetBar
Imports System.Security.Permissions
Imports Report_Runner.circularProgress
Imports LogicNP.FileView
Imports LogicNP.FolderView
Imports LogicNP.ShComboBox
Imports LogicNP.ShellObjects
Imports System.Data.SqlClient
Imports Report_Runner.clsMain
Imports jnReportSupport.DataDriven
Imports System.Security.AccessControl
Imports System.Runtime.InteropServices
Imports DevComponents.DotNetBar.SuperGrid.Style
Imports CrystalDecisions.CrystalReports
Imports DevComponents.DateTimeAdv
Imports DevComponents.DotNetBar.ScrollBar
Imports DevComponents.DotNetBar.Schedule
Imports DevComponents.Schedule.Model
Imports DevComponents.DotNetBar.SuperGrid
Imports ChilkatDotNet48
Imports Chilkat

Partial Public Class frmMAINBatch
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    ''' <summary>
    ''' All startup steps run inside one Try. An exception at any step skips every later step and
    ''' shows only the exception's message.
    ''' </summary>
    Private Sub frmMainBatch_Load(sender As Object, e As System.EventArgs)

        Dim bIsActivated As Boolean
        Try

            ' A failed activation exits before any splash screen, authentication or population,
            ' leaving the form empty.
            bIsActivated = ActivateChilkatLicense()
            If bIsActivated = False Then
                jnForceMessage("Your Chilkat ActivateChilkatLicense " & gnCHILKAT_LICENSE_CODE &
                               " activation does not allow you to proceed.  Please contact support")
                Exit Sub
            End If


            ' INI flags are copied into globals here, before the later steps that run under them.
            clsMain.gbInitialStartup = gINI_SETTING(startupLoadBatchesLaterReportsOnClick)
            RibbonControlTop.Visible = gINI_SETTING(startupShowRibbonBar)

            ' Each tab's state comes from the second argument passed to
            ' jnEnableOrDisableRibbonTabItem.
            jnEnableOrDisableRibbonTabItem(ButtonTabItemLicensing, gBatchLicenseEdition)

            jnEnableOrDisableRibbonTabItem(ButtonTabItemCommercialFeatures, gnCOMMERCIAL_FEATURES_TAB_NUMBER)

            jnEnableOrDisableRibbonTabItem(ButtonTabItemSystemAdmin, jnForm_frmServerMachinesAdmin(gServerMachineTypeConRdpIcaOth))

            jnEnableOrDisableRibbonTabItem(ButtonTabItemServerMachines, jnFormLoaded("frmServerMachines"))

            bGridLayoutLoaded = gINI_SETTING(startupLoadLayoutOfGrids)

            frmSplash.jnShowSplashScreen()

            jnCenterAndMakeActiveAForm(Me)

            jnPopulateRibbonTabColorSchemes()

            jnSetListboxViewLevel(ListBoxHelpOpenBrowser)

            RibbonBarAutomation.Visible = False

            ' In VB, Nothing compares equal to "", so both a missing and an empty setting get the
            ' default. For example, "AppData" with a slash of "\" gives "AppData\batches".
            If clsMain.gAppDataBatchesFolder Is Nothing Or clsMain.gAppDataBatchesFolder = "" Then
                clsMain.gAppDataBatchesFolder = gAppDataFolder & gnOS_SLASH & "batches"
            End If

            jnExpandRibbonTab(ButtonTabItemMain.Text)

            JnShowHide("ShowHideFlagCharacters", strFlagCharacters, buttonShowHideFlagCharacters)

            ' Runs before authentication, so it happens whether or not the user is authenticated.
            jnProduceReportsAndRulesServerOrLocal()

            clsMain.gbAuthenticated = jnAuthenticateAccess()

            ' When not authenticated, the interface is locked. In this file, only a successful
            ' ButtonLogon_Click unlocks it again.
            If clsMain.gbAuthenticated Then
                jnPopulateTabItemTreeListBoxes(Me)
            Else
                jnDisableInterface()
            End If
            ' Runs for both authenticated and unauthenticated startups.
            Call jnPreAuthorizeDBConnection(clsMain.gAuthenticate)
            ' The combo is filled by one of two routines, chosen by gbBlnCharactersOnly.
            If gbBlnCharactersOnly Then
                Call jnPopulateComboboxWithCharacterJurisdictions(ButtonInfoJurisdiction, gbBlnAppDataFileExists, True)

            Else
                '1.4.3-save code at pre-launch check gbBlnRAagencyJurisdictionsOnly        
                Call jnPopulateComboboxWithBatchJurisdictions(ButtonInfoJurisdiction, False, gbBlnAppDataFileExists, True)
            End If


            'make tabs show up in design IDE but now where we can see them during runtime
            ReportsTab.Visible = False
            ' These tabs are hidden only after the trees have been populated.
            DataDrivenTab.Visible = False
            ButtonTabItemBatches.Visible = False

            jnMinimizeMaximizeOrRestoreForm(Me, FormWindowState.Maximized)

            Call jnAutomaticallySaveRecordUsageToTablCompanyByStatistic(gAuthenticate)

            ' The license check comes first. The customer-name check below is reached only when
            ' the license allows running.
            If Not clsMain.gLicenseCanRunBatchesOrViewReports Then
                jnForceMessage(clsMain.gLicenseErrorMessage & jnGetResourceString(457424))

            ElseIf gbRunningCommandLine = True And Microsoft.VisualBasic.Len(clsMain.gCustomerName) < 7 Then
                ' Reached only when running from the command line with a customer name under 7
                ' characters. A 6-character name is checked, while a 7-character name skips this.
                ' A False result plays a sound, shows a critical message and opens the About form
                ' with 100.
                If jnCheckifCustomerSectorIsZensanor(jnDisguiseText(clsMain.gCustomerName, 2)) = False Then
                    jnPlayWindowsSound(System.Media.SystemSounds.Exclamation)
                    jnForceMessage(jnGetResourceString(328950), vbCritical + vbOK,
                                   jnGetResourceString(6788))
                    jnOpenFormAbout(100)
                End If
            End If

            ' Shown whenever the message is non-empty, independent of the branch above.
            If clsMain.gLicenseExpiresWhenMessage <> "" Then
                jnForceMessage(clsMain.gLicenseExpiresWhenMessage)
                bDummy = jnFormIsLoaded(jnGetResourceString(457499))
                bDummy = jnFormIsLoaded(jnGetResourceString(457499))
            End If

            jnPlayWindowsSound(System.Media.SystemSounds.Exclamation)

            ' Trim makes a whitespace-only path count as none. An unauthenticated startup ignores
            ' the passed batch entirely.
            If clsMain.gbAuthenticated AndAlso Trim(clsMain.gPassedBatchXMLToOpenForEditing) <> "" Then
                jnOpenBatchFromCommandline(Me, Me)
            End If

        Catch ex As Exception
            jnForceMessage(CStr(ex.Message))
        End Try

    End Sub
#Region "Method to disable or enable everything in interface"

    ''' <summary>
    ''' An empty access code is rejected without calling jnAuthenticateAccess, and focus goes back
    ''' to the text box.
    ''' </summary>
    Private Sub ButtonLogon_Click(sender As System.Object, e As System.EventArgs)
        If Microsoft.VisualBasic.Len(TextBoxAdvAccessCode.Text) = 0 Then
            Dim msgResult As MsgBoxResult = jnForceMessage(jnGetResourceString(203349), vbOKOnly + vbInformation, Nothing)
            TextBoxAdvAccessCode.Select()
            Exit Sub
        End If
        ' preauthorization for login-authorization to assign user or visitor permissions

        If jnAuthenticateAccess(TextBoxAdvAccessCode.Text) Then
            clsMain.gbAuthenticated = True
            Call jnPopulateComboboxWithBatchJurisdictions(ButtonInfoJurisdiction)

            jnEnableInterface()
            jnPopulateTabItemTreeListBoxes(Me) 'fill tree with batch files
        Else
            jnPlayWindowsSound(System.Media.SystemSounds.Beep)
            jnForceMessage(jnGetResourceString(203452))
            TextBoxAdvAccessCode.Text = ""
            jnSetFocus(Me)
        End If


    End Sub

    ''' <summary>
    ''' Mirrors jnEnableInterface over the same controls. The Licensing tab is turned on rather than
    ''' off, so it stays reachable while everything else is locked. A control added to one list must
    ''' also be added to the other.
    ''' </summary>
    Public Sub jnDisableInterface() ' loading, transition to auth mode 1.001 
        jnEnableOrDisableRibbonTabItem(ButtonTabItemLicensing, True)

        Call jnDisableTab(ButtonTabItemMain)
        Call jnDisableTab(ButtonTabItemCreateBatch)
        Call jnDisableTab(ButtonTabItemCharacters)

        Call jnDisableRibbonButton(ButtonLoadRecentBatchFile)
        Call jnDisableRibbonButton(ButtonUndoCheckOut)

        Call jnDisableRibbonButton(ButtonLoadAnyBatchFile)
        Call jnDisableRibbonButton(ButtonNewBatchfile)
        Call jnDisableRibbonButton(ButtonSaveBatchFile)
        Call jnDisableRibbonButton(ButtonCheckinBatchFile)
        Call jnDisableRibbonButton(ButtonCheckOutBatchFile)
        Call jnDisableRibbonButton(buttonEmailBatchFile)

        Call jnDisableRibbonButton(ButtonValidateSelected)
        Call jnDisableRibbonButton(buttonValidateAllCharacters)

        jnEnableOrDisableControl(ButtonCopyCharacterTableRows, False, Nothing)
        jnEnableOrDisableControl(ButtonPasteCharacterTableRows, False, Nothing)
        jnEnableOrDisableControl(buttonAssignReviewerAndAuthor, False, Nothing)

        Call jnDisableRibbonButton(ButtonExportCharacterTableRows)
        Call jnDisableRibbonButton(ButtonImportReports)

        Call jnDisableRibbonButton(ButtonExportReportTableRows)
        Call jnDisableRibbonButton(ButtonReportGroupVoids)

        Call jnDisableRibbonButton(ButtonReportPrintable)
    End Sub

    ''' <summary>
    ''' Does not touch the Licensing tab, which jnDisableInterface had already enabled.
    ''' </summary>
    Private Sub jnEnableInterface()

        Call jnEnableTab(ButtonTabItemMain)
        Call jnEnableTab(ButtonTabItemCreateBatch)
        Call jnEnableTab(ButtonTabItemCharacters)

        Call jnEnableRibbonButton(ButtonLoadRecentBatchFile)
        Call jnEnableRibbonButton(ButtonUndoCheckOut)

        Call jnEnableRibbonButton(ButtonLoadAnyBatchFile)
        Call jnEnableRibbonButton(ButtonNewBatchfile)
        Call jnEnableRibbonButton(ButtonSaveBatchFile)
        Call jnEnableRibbonButton(ButtonCheckinBatchFile)
        Call jnEnableRibbonButton(ButtonCheckOutBatchFile)
        Call jnEnableRibbonButton(buttonEmailBatchFile)

        Call jnEnableRibbonButton(ButtonValidateSelected)
        Call jnEnableRibbonButton(buttonValidateAllCharacters)

        jnEnableOrDisableControl(ButtonCopyCharacterTableRows, True, Nothing)
        jnEnableOrDisableControl(ButtonPasteCharacterTableRows, True, Nothing)
        jnEnableOrDisableControl(buttonAssignReviewerAndAuthor, True, Nothing)

        Call jnEnableRibbonButton(ButtonExportCharacterTableRows)
        Call jnEnableRibbonButton(ButtonImportReports)

        Call jnEnableRibbonButton(ButtonExportReportTableRows)
        Call jnEnableRibbonButton(ButtonReportGroupVoids)

        Call jnEnableRibbonButton(ButtonReportPrintable)
    End Sub

#End Region

    ''' <summary>
    ''' Shows a resource message. Any exception is reported with another resource string placed
    ''' before its message.
    ''' </summary>
    Private Sub jnInitScriptControl()
        Try
            Dim scriptingEngine As String = CStr(clsMain.gScriptingEngine & jnGetResourceString(457332))

            Dim bDummy As Boolean = jnForceMessage(jnGetResourceString(457343))
        Catch ex As Exception
            jnForceMessage(jnGetResourceString(457382) & CStr(ex.Message))
        End Try
    End Sub

End Class
