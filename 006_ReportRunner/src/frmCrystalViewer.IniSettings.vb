' Applies the viewer form's settings to the report viewer and its button panels. When the product
' check at the top returns constVELROVIK, the toolbar, status bar, drill-down, auto-close
' countdown, panel visibility and layout, auto-refresh and zoom are all taken from setting
' lookups. Otherwise it forces a fixed, reduced layout with the timeout timer off and zoom at 100.
' Form-level state such as intZoomValueSaved, strShowAlerts, intMinutesInit and
' strPreviousTempFileForBuzzerCheck is read or set along the way. bLoadingCrystalViewer is cleared
' once either branch finishes.
Option Explicit On
Option Strict On
Imports DevComponents.DotNetBar

Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports CrystalDecisions.Windows.Forms

Partial Public Class frmCrystalViewer
    Inherits DevComponents.DotNetBar.Office2007Form


    ' must have these global variables because only want to change them when we've explicitly determined that they changed, 
    ' not every time we load the report

    Friend Sub jnLoadViewerINIConfigurationSettings()

        ' CRYSTAL VIEWER SETTINGS
        Dim bLogStart As Boolean = pbWriteToLog("")

        ' Only the value returned for gProductShortName picks the branch, and any value other than
        ' constVELROVIK leads to the fixed layout in the Else part.
        If AddRemoveSpecialProductsBasedOnCurrentCustomer(gProductShortName) = constVELROVIK Then
            ' When gCrystalSP3OrLater is false, DisplayToolbar is left untouched and keeps
            ' whatever state it already had.
            If gCrystalSP3OrLater Then
                Me.CrystalReportViewer1.DisplayToolbar = pbGetINISettingBoolean(constEnableViewerToolbarIcons, constCrystalToolbar, -1)
            End If

            Me.CrystalReportViewer1.DisplayStatusBar = pbGetINISettingBoolean(constEnableViewerStatusBar, constCrystalStatusBar, -1)
            Me.CrystalReportViewer1.DisplayBackgroundEdge = pbGetINISettingBoolean(constEnableViewerBorder, constCrystalViewerBorder, 0)

            ' ReuseParameterValuesOnRefresh is only written when saved data is kept, so with
            ' pCrystalKeepSavedDataBoolean false the property keeps its earlier value.
            If jnCrystal.pCrystalKeepSavedDataBoolean Then
                If jnCrystal.pCrystalReuseParameterValues Then
                    Me.CrystalReportViewer1.ReuseParameterValuesOnRefresh = True
                Else
                    Me.CrystalReportViewer1.ReuseParameterValuesOnRefresh = False
                End If
            End If

            ' The auto-refresh timer is halted here and can only be restarted below through
            ' jnStartAutoRefreshTimer, when a numeric refresh value is set.
            Me.tmrAutoRefresh.Enabled = False
            Me.tmrAutoRefresh.Stop()

            ' A failure while setting drill-down is only logged, so the remaining settings are
            ' still applied.
            Try
                If jnCrystal.pCrystalDisableDrillDown Then
                    Me.CrystalReportViewer1.EnableDrillDown = False
                Else
                    Me.CrystalReportViewer1.EnableDrillDown = pbGetINISettingBoolean(constCrystalShowDrillDownExpert, constCrystalDrillDown)
                End If
            Catch ex As Exception
                Dim bLogError As Boolean = pbWriteToLog("" & ex.Message)
            End Try

            ' A setting of 0 turns auto-close off, stopping the timer and hiding both countdown
            ' controls. The interval is set whatever the value is.
            Me.intEnableAutoCloseViewerWindowsAtHowManyMinutes = pintGetINISettingInteger(constCrystalAutoCloseWindows, constCristalAutoCloseTime, constMed)
            Me.tmrViewerTimeOut.Interval = intTimerInterval
            If Me.intEnableAutoCloseViewerWindowsAtHowManyMinutes = 0 Then
                Me.tmrViewerTimeOut.Enabled = False
                Me.tmrViewerTimeOut.Stop()
                Me.cmdViewerAutoCloseCountdownTimer.Visible = False
                Me.lblViewerAutoCloseCountdownTimer.Visible = False
            Else
                ' The countdown starts one minute below the setting, so a setting of 5 gives
                ' intMinutesInit = 4.
                intMinutesInit = Me.intEnableAutoCloseViewerWindowsAtHowManyMinutes - 1 ' 1 minute
                Me.cmdViewerAutoCloseCountdownTimer.Visible = pbGetINISettingBoolean(constCrystalShowCountDownTimer, constCrystalDisplayCountDownTimer)
                Me.lblViewerAutoCloseCountdownTimer.Visible = True
            End If

            Me.GroupPanel3.Visible = pbGetINISettingBoolean(constEnableViewerMenu, constCrystalMenu)
            Me.GroupPanel4.Visible = pbGetINISettingBoolean(constEnableViewerPrintersAndExports, constCrystalPrintersAndExports)
            Me.GroupPanel2.Visible = pbGetINISettingBoolean(constEnableShowAlerts, constCrystalShowAlerts, 0)
            Me.GroupPanel1.Visible = pbGetINISettingBoolean(constEnableViewerRowSelection, constCrystalSelectRowsBasedOnCurrentSelection)
            Me.GroupPanel5.Visible = pbGetINISettingBoolean(constEnableViewerNavigationControls, constCrystalNavigationControls)

            ' If the menu, printers/exports and navigation panels are all hidden, GroupPanel8,
            ' GroupPanel2 and GroupPanel1 move up to GroupPanel3's top.
            If Me.GroupPanel3.Visible = False And Me.GroupPanel4.Visible = False And Me.GroupPanel5.Visible = False Then
                Me.GroupPanel8.Top = Me.GroupPanel3.Top
                Me.GroupPanel2.Top = Me.GroupPanel3.Top
                Me.GroupPanel1.Top = Me.GroupPanel3.Top
            End If

            ' if there are show alerts already specified, leave the GroupPanel6 as is, otherwise, turn it off
            If pblnIsStringNullOrEmpty(strShowAlerts) Then
                Me.GroupPanel6.Visible = False
            End If

            ' The original left positions are captured before any panel moves, so they act as
            ' fixed slots. Visible panels among 3, 4, 5 and 6 are packed leftwards in that order
            ' into the next free slot. For example, if only 4 and 6 are visible, GroupPanel4 takes
            ' slot 1 and GroupPanel6 takes slot 2, which is GroupPanel4's original left. A panel
            ' can only reach its own slot or one further left, so each Select covers every count
            ' it can meet.
            Dim intLeftPosition1 As Int32 = Me.GroupPanel3.Left
            Dim intLeftPosition2 As Int32 = Me.GroupPanel4.Left
            Dim intLeftPosition3 As Int32 = Me.GroupPanel5.Left
            Dim intLeftPosition4 As Int32 = Me.GroupPanel6.Left
            Dim intVisiblePanels As Int32 = 0

            If Me.GroupPanel3.Visible Then
                Me.GroupPanel3.Left = intLeftPosition1
                intVisiblePanels += 1
            End If

            If Me.GroupPanel4.Visible Then
                Select Case intVisiblePanels
                    Case 0
                        Me.GroupPanel4.Left = intLeftPosition1
                        intVisiblePanels += 1
                    Case 1
                        Me.GroupPanel4.Left = intLeftPosition2
                        intVisiblePanels += 1
                End Select
            End If

            If Me.GroupPanel5.Visible Then
                Select Case intVisiblePanels
                    Case 0
                        Me.GroupPanel5.Left = intLeftPosition1
                        intVisiblePanels += 1
                    Case 1
                        Me.GroupPanel5.Left = intLeftPosition2
                        intVisiblePanels += 1
                    Case 2
                        Me.GroupPanel5.Left = intLeftPosition3
                        intVisiblePanels += 1
                End Select
            End If

            If Me.GroupPanel6.Visible Then
                Select Case intVisiblePanels
                    Case 0
                        Me.GroupPanel6.Left = intLeftPosition1
                        intVisiblePanels += 1
                    Case 1
                        Me.GroupPanel6.Left = intLeftPosition2
                        intVisiblePanels += 1
                    Case 2
                        Me.GroupPanel6.Left = intLeftPosition3
                        intVisiblePanels += 1
                    Case 3
                        Me.GroupPanel6.Left = intLeftPosition4
                        intVisiblePanels += 1
                End Select
            End If

            ' When the row-selection panel is hidden, the alerts panel takes over its left
            ' position.
            If Not Me.GroupPanel1.Visible Then
                Me.GroupPanel2.Left = Me.GroupPanel1.Left
            End If

            ' Auto-refresh starts only when pCrystalAutoRefresh is numeric and non-empty.
            If IsNumeric(jnCrystal.pCrystalAutoRefresh) And jnCrystal.pCrystalAutoRefresh <> "" Then
                If jnCrystal.pCrystalBuzzIfReportChangesDuringRefresh Then
                    ' The current report is exported as CSV to a fresh temp file, and that path is
                    ' kept in strPreviousTempFileForBuzzerCheck. The cast requires ReportSource to
                    ' already be a ReportDocument.
                    Dim strTempFile As String = IO.Path.GetTempFileName()
                    CType(Me.CrystalReportViewer1.ReportSource, ReportDocument).ExportToDisk(ExportFormatType.CharacterSeparatedValues, strTempFile)
                    strPreviousTempFileForBuzzerCheck = strTempFile
                End If
                jnStartAutoRefreshTimer(jnCrystal.pCrystalAutoRefresh)
            End If

            '   set zoom value for this report
            Dim intZoomValue As Int32 = pintGetINISettingInteger(constCrystalSettings, "ZoomLevel")

            ' A non-zero intZoomValueSaved overrides the stored ZoomLevel, and 100 is used only
            ' when both are 0. For example, ZoomLevel 75 with a saved value of 0 gives 75, and a
            ' saved value of 150 gives 150.
            If intZoomValueSaved <> 0 Then
                intZoomValue = intZoomValueSaved
            End If
            If intZoomValue = 0 Then
                Me.CrystalReportViewer1.Zoom(100)
            Else
                Me.CrystalReportViewer1.Zoom(intZoomValue)
            End If
            ' The change flag is cleared after the zoom is applied.
            bZoomValueChanged = False
        Else
            ' The fixed layout: alerts and status bar hidden, navigation and printers shown, and
            ' drill-down and auto-refresh settings left unread.
            Me.GroupPanel6.Visible = False
            Me.GroupPanel2.Visible = False
            Me.GroupPanel5.Visible = True
            ' GroupPanel5 must read GroupPanel4's left before the next lines move GroupPanel4 to
            ' GroupPanel8's position.
            Me.GroupPanel5.Left = Me.GroupPanel4.Left
            Me.CrystalReportViewer1.DisplayBackgroundEdge = False
            Me.GroupPanel4.Visible = True
            Me.GroupPanel4.Left = Me.GroupPanel8.Left
            Me.CrystalReportViewer1.DisplayStatusBar = False
            Me.GroupPanel1.Visible = False
            Me.GroupPanel3.Visible = False
            bEnableViewerRightClickAutoRefresh = False
            Me.tmrViewerTimeOut.Enabled = False
            Me.tmrViewerTimeOut.Stop()
            Me.cmdViewerAutoCloseCountdownTimer.Visible = False
            Me.lblViewerAutoCloseCountdownTimer.Visible = False
            Me.CrystalReportViewer1.Zoom(100)
        End If

        Dim bLogEnd As Boolean = pbWriteToLog("")
        ' Both branches reach here, so the loading flag is always cleared after settings are
        ' applied.
        bLoadingCrystalViewer = False

    End Sub
End Class
