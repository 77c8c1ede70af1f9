' Runs the documentor form's start-up and logon, and switches its ribbon strips and buttons
' between editing and closed states. The Load handler runs the logon handler first, because the
' gbAuthenticated flag that logon sets decides which licence routine runs next. It then reads
' registry settings, sets up the interface and checks the batch licence. In command-line mode it
' can generate reports once for a customer, record that in the registry and quit. The open and
' close helpers share the bJNRRDEditActive flag, and the close helper runs during load so the form
' starts with its editing strips hidden.
Option Explicit On
Imports DevComponents.AdvTree
Imports DevComponents.Collections
Imports DevComponents.DotNetBar
Imports jnDataTableEventArgsNamespace
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.DirectoryServices
Imports System.DirectoryServices.AccountManagement
Imports System.DirectoryServices.Protocols
Imports System.Management
Imports LogicNP.Shell
Imports LogicNP
Imports System.ComponentModel

Partial Public Class frmMAINDocumentor
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    Private Sub frmMAINDocumentor_Load(sender As Object, e As EventArgs)

        ' The value is read but not used anywhere in this handler.
        Dim tracedcomponents As Boolean = CBool(GetSetting(SCRIPT_KEY_NAME, SCREEN_DEBUG_COMPONENT, SCREEN_DEBUG_COMPONENT_KEYS(5), 0))
        gb_go_live = True
        gbInitialStartup = CBool(GetSetting(SCRIPT_KEY_NAME, SCREEN_LabelStatus, APP_RUN_MODE, 0))
        If gbInitialStartup = True Then jnStartLogging(Me)

        ' Logon must run before the gbAuthenticated test below. An empty user name only shows a
        ' message and leaves the flag as it was.
        ButtonLogon_Click(ribbonTabItemLogin, Nothing)

        ' These resets come after the logon call, so they override anything that call left in
        ' these globals.
        gb_AutoEmailALLOnPersonalEvent = False
        gIsPortal = False
        gLicenseCanViewDocumentor = False

        gb_Simple_Maint_Process = False
        gs_Running_Simple_Maint_Process = ""


        Me.Cursor = Cursors.WaitCursor


        If gbAuthenticated Then
            jnLogonRRDUnified(Me)
        Else
            jnSetDocumentorLicenseNotValid(Me)
        End If

        jnRRDSKB.Visible = gb_go_live
        jnLoadKnowledgeBase(Me)

        ' Both branches pass the same value the flag holds, so the menu item's enabled state
        ' matches the licence flag.
        If gLicenseCanViewDocumentor Then
            jnMenuItemsEnabled(ButtonItemDocumentorAutoEmailExecNow, gLicenseCanViewDocumentor)
        Else
            jnMenuItemsEnabled(ButtonItemDocumentorAutoEmailExecNow, False)
        End If


        jnCenterFormOnParentFormEx(Me, gMainForm, FormWindowState.Maximized)
        ButtonItemEmulateDocX.Checked = True

        ' Starts the form with the editing and batch strips hidden, as if no documentor were open.
        jnButtonsOffAfterDocumentorClose()

        Me.Cursor = Cursors.Default

        strFlagCharacters = jnGetRegistrySetting(APP_NAME, DOCUMENTOR_FLAG_CHAR, Chr(126))
        ' A stored empty string would leave no flag characters, so it falls back to the same
        ' default as the registry read.
        If strFlagCharacters = "" Then strFlagCharacters = Chr(126)

        jnAddObjectToDisposeList(ButtonStripDocumentation)

        jnSQLConnectionStringNetworkEnvCheck()

        jnAddMainFormToDisposeList("frmMAIN")

        jnLogOnRRD("", gLicenseCanRunBatchesOrViewReports, CDate("1/1/2001"))

        ' Without the batch licence, load completion is skipped and the transfer menu item is
        ' disabled.
        If gLicenseCanRunBatchesOrViewReports = True Then
            jnApplicationLoadComplete()
        Else
            jnForm_MsgBox("You do not have a license that allows you to run batches - Contact norteRel to renew licensing - Quanti er-11")
            jnMenuItemsEnabled("Transfer DRs To PSR", False)
        End If

        ' Automatic runs need command-line mode and a customer name shorter than 10 characters.
        ' Otherwise the branch falls through to the expiry message.
        If gbRunningCommandLine = True And Len(gCustomerName) < 10 Then

            ' The registry row acts as a once-only marker per customer under a section keyed by
            ' jnGetSystemVar(8). After "1" is saved, later launches skip generation and finish
            ' loading normally.
            If jnStringToBoolean(GetSetting(SCRIPT_KEY_NAME, "Command_Line" & jnGetSystemVar(8), "Row_" & gCustomerName, "0")) = False Then

                jnPlaySound(jnMedia.Sound_Batch_Complete)


                jnAutoRunReportsFromCommandLine(Me, "GenerateFromDRFolders")
                jnCloseForm(Me)


                ' The marker is saved only after generation and closing have returned, just before
                ' the process exits.
                SaveSetting(SCRIPT_KEY_NAME, "Command_Line" & jnGetSystemVar(8), "Row_" & gCustomerName, "1")
                Application.Exit()
                Exit Sub
            End If
        ElseIf gLicenseExpiresWhenMessage <> "" Then

            jnForm_MsgBox(gLicenseExpiresWhenMessage)

        End If

        jnStartAutoEmailExecNow(Me)

        jnPlaySound(jnMedia.Sound_Batch_Complete)

        jnLogOnRRD("Document Load Complete", gbDebugSupportOn)


    End Sub
    ''' <summary>
    ''' Runs both from the Load handler and as a click handler. Success and empty input both return
    ''' early, so jnSubProgramLogon runs only after a rejected user.
    ''' </summary>
    Private Sub ButtonLogon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If jnCleanInputText(jnTextBoxText(Me.TextBoxPickListUserName)) = "" Then
            jnForm_MsgBox("You Must Select a User")
            jnTextBoxFocus(Me.TextBoxPickListUserName)
            Exit Sub
        End If

        If jnIsAuthenticated(jnTextBoxText(Me.TextBoxPickListUserName)) Then
            ' Sets the global that the Load handler reads right after this call.
            gbAuthenticated = True 'override manual security
            jnLogonRRDUnified(Me)
            jnSetMainFormCustomer(Me)
            jnEnableInterface()
            Exit Sub
        Else
            jnForm_MsgBox("User Not Authorized To Use This System")
            jnTextBoxSetText(Me.TextBoxPickListUserName, "")
        End If
        jnSubProgramLogon(Me)

    End Sub
    ''' <summary>
    ''' Locks the side navigation, form and grids but leaves the ribbon and the Logon button
    ''' enabled, so the user can still log on again.
    ''' </summary>
    Public Sub jnDisableInterface()

        jnTreeControlSetEnabled(Me.SideNav, False)

        jnSetMainFormDisabledEnabled(Me, False, "")
        jnDisableGridObjects(Me)
        jnRibbonControlEnabled(Me, True)

        jnButtonSetEnabled(Me.ButtonLogon, True)
    End Sub
    Private Sub jnEnableInterface()
        jnTreeControlSetEnabled(Me.SideNav, True)
        jnButtonSetEnabled(Me.ButtonLogon, True)
        jnButtonSetEnabled(Me.ButtonItemViewPSR, True)
    End Sub
    ''' <summary>
    ''' Licence gates the view strips, and the DR edit strips appear only when oCurrentDataTable has
    ''' rows. The Proofs strip is only ever hidden here, never shown.
    ''' </summary>
    Private Sub jnButtonsOnAfterDocumentorOpen()
        If gLicenseCanRunBatchesOrViewReports = False Then
            jnButtonSetEnabled(Me.ButtonItemViewPSR, False)
            jnRibbonControlVisibleOff(Me.RibbonStrip_dW_VIEW)
            jnRibbonControlVisibleOff(Me.RibbonStrip_PSR_VIEW)
            jnRibbonControlVisibleOff(Me.RibbonStrip_Proofs)

        Else
            jnRibbonControlVisibleOn(Me.RibbonStrip_dW_VIEW)
            jnRibbonControlVisibleOn(Me.RibbonStrip_PSR_VIEW)
        End If



        jnRibbonControlVisibleOn(Me.RibbonStrip_DR_MGT)
        jnRibbonControlVisibleOn(Me.RibbonStrip_RR_MAINT)

        If jnGridRowCount(oCurrentDataTable) > 0 Then
            jnRibbonControlVisibleOn(Me.RibbonStrip_New_DR)
            jnRibbonControlVisibleOn(Me.RibbonStrip_Copy_DR)
            jnRibbonControlVisibleOn(Me.RibbonStrip_Rename_DR)
            jnRibbonControlVisibleOn(Me.RibbonStrip_Delete_DR)
            jnButtonSetEnabled(Me.ButtonItemUploadAllRecordsToProduction, True)
        End If

        jnRibbonControlVisibleOn(Me.RibbonStripBatchMaint)
        jnRibbonControlVisibleOn(Me.RibbonStripColumnBatchMaint)
        jnRibbonControlVisibleOn(Me.ribbonStripBatchSetup)
        jnRibbonControlVisibleOn(Me.RibbonStripMassEmailAllBatches)
        ' Marks editing as active. The close helper resets this flag.
        bJNRRDEditActive = True

    End Sub
    ''' <summary>
    ''' Hides the editing strips and leaves the dW and PSR view strips as they were.
    ''' </summary>
    Private Sub jnButtonsOffAfterDocumentorClose()

        jnRibbonControlVisibleOff(Me.RibbonStrip_Edit_DW)
        jnRibbonControlVisibleOff(Me.RibbonStripBatchMaint)
        jnRibbonControlVisibleOff(Me.RibbonStrip_New_DR)
        jnRibbonControlVisibleOff(Me.RibbonStrip_Copy_DR)
        jnRibbonControlVisibleOff(Me.RibbonStrip_Rename_DR)
        jnRibbonControlVisibleOff(Me.ribbonStripBatchSetup)
        jnRibbonControlVisibleOff(Me.RibbonStrip_Delete_DR)
        jnRibbonControlVisibleOff(Me.RibbonStripColumnBatchMaint)
        jnRibbonControlVisibleOff(Me.RibbonStripMassEmailAllBatches)
        jnRibbonControlVisibleOff(Me.RibbonStrip_RR_MAINT)

        jnButtonSetEnabled(Me.ButtonItemUploadAllRecordsToProduction, False)

        bJNRRDEditActive = False

    End Sub

End Class
