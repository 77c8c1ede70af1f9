' Handles closing the form and restores the shared report-viewer state held in jnCrystal so the
' next report starts fresh. The close handler records which button ended the form before closing
' it. ResetViewerSettingsForNextReport clears all report parameters. It then reloads the logon,
' data-source and behaviour flags from settings read through pStrRTR, and picks the login mode
' from the settings, the connection string and the current Windows account.
Imports System.Data.OleDb
Imports System.Security.Principal
Imports Microsoft.Win32.TaskScheduler

Imports CrystalDecisions.ReportAppServer
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared

Imports CrystalDecisions.ReportAppServer.ClientDoc
Imports CrystalDecisions.ReportAppServer.ReportDefModel
Imports CrystalDecisions.ReportAppServer.DataDefModel
Imports CrystalDecisions.ReportAppServer.CommonControls

Partial Public Class frmJNRRDReportsAssistant
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub JnButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonClose.Click
        ' Set before Close so the value is already in place when the form's closing logic runs.
        Me.strLastButton = "Close"
        Me.Close()
    End Sub

    Friend Sub ResetViewerSettingsForNextReport()
        ' Empties the parameter list and blanks all twenty parameter slots, so no value from the
        ' previous report carries over.
        jnCrystal.myParameterArrayList.Clear()
        jnCrystal.pCrystalParm1 = ""
        jnCrystal.pCrystalParm2 = ""
        jnCrystal.pCrystalParm3 = ""
        jnCrystal.pCrystalParm4 = ""
        jnCrystal.pCrystalParm5 = ""
        jnCrystal.pCrystalParm6 = ""
        jnCrystal.pCrystalParm7 = ""
        jnCrystal.pCrystalParm8 = ""
        jnCrystal.pCrystalParm9 = ""
        jnCrystal.pCrystalParm10 = ""
        jnCrystal.pCrystalParm11 = ""
        jnCrystal.pCrystalParm12 = ""
        jnCrystal.pCrystalParm13 = ""
        jnCrystal.pCrystalParm14 = ""
        jnCrystal.pCrystalParm15 = ""
        jnCrystal.pCrystalParm16 = ""
        jnCrystal.pCrystalParm17 = ""
        jnCrystal.pCrystalParm18 = ""
        jnCrystal.pCrystalParm19 = ""
        jnCrystal.pCrystalParm20 = ""

        jnCrystal.pCrystalSetLogon = CBool(pStrRTR.ReadSetting("Crystal", "SetLogon", False))

        Dim strUserOrGroupName = WindowsIdentity.GetCurrent.Name

        Dim bUseNetworkID As Boolean = CBool(pStrRTR.ReadSetting("Crystal", "UseADIDForLogin", False))
        ' A connection string that contains "User ID=" forces network-ID login on, whatever the
        ' first setting said.
        If InStr(pStrSQL, "User ID=") > 0 Then bUseNetworkID = True

        ' When the process runs as NT AUTHORITY\NETWORK SERVICE (compared case-insensitively),
        ' this separate setting overrides both earlier decisions.
        If (UCase(strUserOrGroupName) = "NT AUTHORITY\NETWORK SERVICE") Then bUseNetworkID = CBool(pStrRTR.ReadSetting("Crystal", "UseADIDForLoginWithADCredentials", False))

        ' Network-ID login puts the literal "IntegratedSecurity" in both ID and password.
        ' Otherwise the generic ID and password are read from settings and passed through
        ' CStringEncrypt.
        If bUseNetworkID Then
            jnCrystal.pCrystalID = "IntegratedSecurity"
            jnCrystal.pCrystalPassword = "IntegratedSecurity"
        Else
            jnCrystal.pCrystalID = CStringEncrypt(pStrRTR.ReadSetting("Crystal", "GenericID", CByte(166)))
            jnCrystal.pCrystalPassword = CStringEncrypt(pStrRTR.ReadSetting("Crystal", "GenericPassword", CByte(166)))
        End If
        jnCrystal.pCrystalOverrideDSN = CBool(pStrRTR.ReadSetting("Crystal", "OverrideDSN", False))
        jnCrystal.pCrystalOverrideDatabase = CBool(pStrRTR.ReadSetting("Crystal", "OverrideDatabase", False))

        ' DSN and database are loaded even when both override flags are False.
        jnCrystal.pCrystalDSN = CStringEncrypt(pStrRTR.ReadSetting("Crystal", "DSN", CByte(166)))
        jnCrystal.pCrystalDatabase = CStringEncrypt(pStrRTR.ReadSetting("Crystal", "Database", CByte(166)))

        jnCrystal.pCrystalKeepSavedDataBoolean = CBool(pStrRTR.ReadSetting("Crystal", "KeepSavedData", False))
        ' The custom logo is always blanked, not read from settings.
        jnCrystal.pCrystalCustomViewerLogo = ""
        jnCrystal.pCrystalPrintOnly = CBool(pStrRTR.ReadSetting("Crystal", "PrintOnly", False))
        jnCrystal.pCrystalSetParms = CBool(pStrRTR.ReadSetting("Crystal", "SetParms", False))

        jnCrystal.pbCrystalCommandTableLocated = CBool(pStrRTR.ReadSetting("Crystal", "CommandTableLocated", False))

        ' These two application-wide flags are read from different sections, "Administration" and
        ' "Admin".
        app.gDeveloperAuthorized = CBool(pStrRTR.ReadSetting("Administration", "DeveloperAuthorized", False))
        app.gbRunningCommandLine = CBool(pStrRTR.ReadSetting("Admin", "RunningCommandLine", False))

    End Sub
End Class
