' Shows or hides groups of controls on the options form depending on whether the report-service
' settings radio button is checked, and lets super users reset a web-portal authorization setting.
' In both branches of the visibility routine, the service-control buttons follow the SrvcVis check
' box. They can therefore stay visible even when the rest of the report-service controls are
' hidden.
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports CrystalDecisions.Shared

Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Rendering
Imports DevComponents.DotNetBar.TabStrip


Imports Microsoft.Win32.TaskScheduler
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Web
Imports Newtonsoft.Json
Imports System.Text.Encoding
Imports System.Security.Cryptography
Imports Chilkat


Partial Public Class frmOptionsAndSettings
    Inherits Office2007Form

    Private Sub RadioButtonShowControls()
        If (ReportServiceApplicationSettingsRadioButton.Checked = True) Then
            ReportSchedulerLocationGroupBox.Visible = True
            RptQueuePrioritiesGroupBox.Visible = True
            UserManagementGroupBox.Visible = True
            JnButton1.Visible = True
            StartStopWindowsServiceJnButton.Visible = True
            RecentRapidSchedulingConfigurationsLabel.Visible = True
            SeedPeriodicTaskReportCycleIdIntervalJnButton.Visible = True
            QueueReportsSearchByJnButton.Visible = True
            QueueReportsSearchByJnLabel.Visible = True
            ' These run after the unconditional assignments above, so JnButton1 and
            ' StartStopWindowsServiceJnButton end up visible only when SrvcVis is checked; moving
            ' them earlier would leave both always visible in this branch.
            JnButton1.Visible = (SrvcVis.Checked = True)
            DisableServiceOnStartupJnButton.Visible = (SrvcVis.Checked = True)
            StartStopWindowsServiceJnButton.Visible = (SrvcVis.Checked = True)
            ResetServiceToDefaultJnButton.Visible = (SrvcVis.Checked = True)
            ' Called last in this branch, after every visibility assignment above has been made.
            ReportServiceApplicationSettingsRadioButtonShowControls()
        Else
            ReportSchedulerLocationGroupBox.Visible = False
            RptQueuePrioritiesGroupBox.Visible = False
            UserManagementGroupBox.Visible = False
            JnButton1.Visible = False
            StartStopWindowsServiceJnButton.Visible = False
            RecentRapidSchedulingConfigurationsLabel.Visible = False
            SeedPeriodicTaskReportCycleIdIntervalJnButton.Visible = False
            QueueReportsSearchByJnButton.Visible = False
            QueueReportsSearchByJnLabel.Visible = False
            ' With the radio button cleared, the four service buttons still appear whenever
            ' SrvcVis is checked.
            JnButton1.Visible = (SrvcVis.Checked = True)
            DisableServiceOnStartupJnButton.Visible = (SrvcVis.Checked = True)
            StartStopWindowsServiceJnButton.Visible = (SrvcVis.Checked = True)
            ResetServiceToDefaultJnButton.Visible = (SrvcVis.Checked = True)
            ' The SAA controls are only changed while the settings panel is visible; otherwise
            ' their visibility is left as it was.
            If (ReportServiceApplicationSettingsPanel.Visible = True) Then
                FrmOptSAACheckBox.Visible = True
                SAASyncTriggerButton1.Visible = (SrvcVis.Checked = True)
            End If

            BetaJnCheckBox.Visible = False
            ApplicationDebugJnCheckBox.Visible = False

            EnableAdHocReportingModulePasswordPrompt.Visible = False
            EnableUserAndGroupManagementModulePasswordPrompt.Visible = False
        End If
    End Sub

    Private Sub JnButtonResetWebPortalAuthorization_Click(sender As Object, e As EventArgs)
        ' Only the super-user level gets past this check; for any other level the click does
        ' nothing.
        If (gnMainAppUserSecurityLevel = enuUserSecurityLevel.SuperUserLevel) Then

            JnTextBoxSQLStringComputerServiceName.Text = ""

            ' The second argument is omitted, so its declared default applies, while the empty
            ' string and True are passed as given.
            Call UpdateSubscriberRegistrationOptionsInSystem(gcBrand, , "", True)

        End If


    End Sub

End Class
