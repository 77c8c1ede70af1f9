' Switches the scheduler form between its normal layout and an "other" mode in which jnPanelOther
' is shown, and picks which date and time pickers each frequency choice reveals. OthersOn sets the
' panel's visibility and enables or disables the list and report-viewer buttons to match. Each
' frequency handler then reads that visibility to choose between the standalone pickers and the
' Once, Daily or Weekly pickers. The outcome of a frequency change therefore depends on OthersOn
' having run first.
Imports System.Net.Mail
Imports System.Security.AccessControl
Imports DevComponents.DotNetBar
Imports System.Data.OleDb
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmScheduler
    Inherits Office2007Form

#Region "Other Controls"

    ' Greys out/ enables all the other controls
    Private Sub OthersOn(ByVal bShow As Boolean)
        ' Repeated calls with the current state do nothing, so only an actual change touches the
        ' controls.
        If CBool(Me.jnPanelOther.Visible) <> bShow Then
            jnPanelOther.Visible = bShow
            ' Exactly one of the enable and disable buttons is visible at a time.
            jnButtonEnable.Visible = bShow
            jnButtonDisable.Visible = Not bShow

            ' One flag drives all fifteen buttons. For example, OthersOn(False) hides the panel,
            ' shows jnButtonDisable and disables every button below.
            jnButtonAdd.Enabled = bShow
            ButtonDelete.Enabled = bShow
            ButtonModify.Enabled = bShow
            ButtonClose.Enabled = bShow

            ButtonReportViewerClose.Enabled = bShow
            ButtonPrint.Enabled = bShow
            ButtonRefresh.Enabled = bShow
            ButtonZoomIn.Enabled = bShow
            ButtonZoomOut.Enabled = bShow
            ButtonFirst.Enabled = bShow
            ButtonPrevious.Enabled = bShow
            ButtonNext.Enabled = bShow
            ButtonLast.Enabled = bShow
            ButtonPDF.Enabled = bShow
            ButtonXLS.Enabled = bShow

        End If
    End Sub

    Private Sub JnButtonClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
        jnDataView.Dispose()
        Me.Dispose()
    End Sub

#End Region

#Region "Frequencies"
    ''' <summary>
    ''' The handler acts only when this option becomes checked. Unchecking does nothing, so controls
    ''' shown for an earlier choice keep their visibility.
    ''' </summary>
    Private Sub RadioButtonOneTime_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        If (Me.RadioButtonOneTime.Checked) Then
            ' Visibility of jnPanelOther, set by OthersOn, picks between the standalone pickers
            ' and the panel's per-frequency pickers.
            If (Not Me.jnPanelOther.Visible) Then
                Me.jnDateTimePickerStartDate.Visible = True
                Me.LabelStartDate.Visible = True
                Me.LabelEndDate.Visible = False
                Me.jnDateTimePickerEndDate.Visible = False
            Else
                Me.OnceStartDate.Visible = True
                Me.OnceStartTime.Visible = True
                Me.OnceEndDate.Visible = False
                Me.OnceEndTime.Visible = False

                ' The shared start-time picker is revealed here only in panel mode.
                Me.jnDateTimePickerStartTime.Visible = True
            End If
        End If

    End Sub

    Private Sub RadioButtonDaily_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        If (Me.RadioButtonDaily.Checked) Then
            If (Not Me.jnPanelOther.Visible) Then
                Me.jnDateTimePickerStartDate.Visible = False
                Me.LabelEndDate.Visible = False
                Me.jnDateTimePickerEndDate.Visible = False
            Else
                Me.DailyStartDate.Visible = True
                Me.DailyEndDate.Visible = True
                Me.DailyStartTime.Visible = True
                Me.DailyEndTime.Visible = True

                Me.jnDateTimePickerStartTime.Visible = True
            End If
        End If

    End Sub

    Private Sub RadioButtonWeekly_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        If (Me.RadioButtonWeekly.Checked) Then
            Me.LabelStartDate.Visible = True
            If (Not Me.jnPanelOther.Visible) Then
                Me.jnDateTimePickerStartDate.Visible = True
                Me.LabelEndDate.Visible = False
                Me.jnDateTimePickerEndDate.Visible = False
            Else
                Me.WeeklyStartDate.Visible = True
                Me.WeeklyEndDate.Visible = True
                Me.WeeklyStartTime.Visible = True
                Me.WeeklyEndTime.Visible = True

                Me.jnDateTimePickerStartTime.Visible = True
            End If

            ' Unlike the other two frequencies, Weekly shows the start-time label and picker in
            ' both modes.
            Me.LabelStartTime.Visible = True
            Me.jnDateTimePickerStartTime.Visible = True

            ' Only the Weekly handler reveals the period, hour and minute combo boxes, and none of
            ' these handlers hides them.
            Me.ComboBoxFirstOf.Visible = True
            Me.LabelFirstOf.Visible = True
            Me.Label2.Visible = True
            Me.ComboBoxByPeriod.Visible = True
            Me.LabelH.Visible = True
            Me.ComboBoxByH.Visible = True
            Me.LabelM.Visible = True
            Me.ComboBoxByM.Visible = True

        End If

    End Sub
#End Region

End Class
