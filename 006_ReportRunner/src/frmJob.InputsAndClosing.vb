' Handles input on the job form's General tab and decides whether the form may close. Editing the
' report file name resets the bReportAnalyzed flag to 0. Each option button forwards to
' EventHandler_of_UserInputs_For_ReportFile_Flag and then to a brand-level handler.
' RadioButtonSpecify uses EventHandler_of_Specify_BrandLevels, and the other three share
' EventHandler_of_BrandLevels_First_Button_Group. On closing, the cancellation checks run first,
' and report objects are released only if the close goes ahead.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine

Imports CrystalDecisions.ReportSource
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportAppServer.ClientDoc
Imports System.Net.Mail
Imports System.IO.Compression
Imports DevComponents.DotNetBar.SuperTooltip
Imports System.Math
Imports CrystalDecisions.CrystalReports.Engine.FormatEngine
Imports System.Management
Imports Microsoft.Win32.TaskScheduler
Imports System.Security.Cryptography
Imports System.Security.Principal
Imports DevComponents.AdvTree
Imports System.DirectoryServices.AccountManagement
Imports System.DirectoryServices
Imports DevComponents.DotNetBar


Partial Public Class frmJob
    Inherits DevComponents.DotNetBar.Office2007Form


    Private Sub TextBoxReportFileName_TextChanged(sender As Object, e As EventArgs) Handles TextBoxReportFileName.TextChanged
        ' This handler has no IsLoading check, so text set while the form loads also resets the
        ' flag.
        bReportAnalyzed = 0
    End Sub

    Private Sub RadioButtonSpecify_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonSpecify.CheckedChanged
        ' Each option handler returns at once while General.IsLoading(Me) returns True, so it
        ' does its work only on the user's changes.
        If General.IsLoading(Me) = True Then Return

        ' The button's enabled state follows RadioButtonSpecify, so it turns off whenever this
        ' handler runs with the option unchecked.
        ButtonOraclePrivate.Enabled = RadioButtonSpecify.Checked = True
        EventHandler_of_UserInputs_For_ReportFile_Flag(Me, TabGeneral)

        EventHandler_of_Specify_BrandLevels(Me)

    End Sub
    Private Sub RadioButtonNotRequired_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonNotRequired.CheckedChanged
        If General.IsLoading(Me) = True Then Return

        EventHandler_of_UserInputs_For_ReportFile_Flag(Me, TabGeneral)

        EventHandler_of_BrandLevels_First_Button_Group(Me)
    End Sub
    Private Sub RadioButtonAdvancedTCU_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonAdvancedTCU.CheckedChanged
        If General.IsLoading(Me) = True Then Return
        EventHandler_of_UserInputs_For_ReportFile_Flag(Me, TabGeneral)

        EventHandler_of_BrandLevels_First_Button_Group(Me)
    End Sub
    Private Sub RadioButtonUseGlobal_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonUseGlobal.CheckedChanged
        If General.IsLoading(Me) = True Then Return
        EventHandler_of_UserInputs_For_ReportFile_Flag(Me, TabGeneral)

        EventHandler_of_BrandLevels_First_Button_Group(Me)
    End Sub

    Private Sub frmJob_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        ' In a silent run the form refuses to close unless the last recorded button is
        ' ButtonKillJob.
        If strLastButton <> "ButtonKillJob" And bSilentRun = 1 Then
            e.Cancel = True

        ElseIf giFormsAllowedToClose = 1 Then
            ' When the silent-run check does not apply, a giFormsAllowedToClose value of 1 also
            ' blocks closing.
            e.Cancel = True

        End If

        ' Both release calls run whenever a report is loaded and the close was not
        ' cancelled above.
        If Not e.Cancel AndAlso cryJobRpt IsNot Nothing Then
            EventHandler_to_Cleanup_Report_Objects(cryJobRpt)
            Cleanup_Drilldown_Reports(cryJobRpt)
        End If


    End Sub

End Class
