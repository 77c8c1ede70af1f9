' Checks and saves the schedule editor's settings, and keeps the binding source in step with the
' schedule grid. ValidateSettings returns True when a setting is invalid, after showing a
' notification for it. The save handler runs it before SaveSchedule. On failure it reloads the
' schedule, and on success it unlocks editing and refocuses the grid. The selection handler is
' muted by the bAddingNewRecord and bSavingRecord flags, so grid changes made during those steps
' are ignored.
Imports System.Data.SqlClient
Imports System.Speech
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Microsoft.Win32.TaskScheduler
Imports System.Xml.Serialization
Imports DevComponents.DotNetBar
Imports Report_Runner.User_Settings
Imports Twilio
Imports Twilio.Rest.Api.V2010.Account
Imports System.Net.Http.Headers
Imports Newtonsoft.Json
Imports System.Net.Http
Imports DevComponents.WinForms

Partial Public Class frmScheduler
    Inherits DevComponents.DotNetBar.Office2007Form


    ''''Save / discard buttons
#Region "Save button"

    ''' <summary>
    ''' Returns True for invalid settings and False for valid ones. Each check stops at the first
    ''' failure, except the final start-date check, which sets result.
    ''' </summary>
    Private Function ValidateSettings() As Boolean
        Dim result As Boolean = False

        If rbMonthly.Checked Then
            ' A monthly schedule needs at least one week of the month ticked or a day of the month
            ' typed in.
            If chkFirstWeek.Checked = False And chkSecondWeek.Checked = False And chkThirdWeek.Checked = False And chkFourthWeek.Checked = False And chkLastWeek.Checked = False Then
                If Trim(txtDayOfMonth.Text) = "" Then
                    ShowNotification("Select a week of the month or enter a day of the month.")
                    Return True
                End If
            End If
        End If

        ' And binds tighter than Or, so this reads as weekly, or monthly with a blank day of
        ' month, or daily. For example, monthly with day "15" skips the weekday check, but monthly
        ' with a blank day requires one.
        If rbWeekly.Checked Or rbMonthly.Checked And Trim(txtDayOfMonth.Text) = "" Or rbDaily.Checked Then
            If chkSunday.Checked = False And chkMonday.Checked = False And chkTuesday.Checked = False And chkWednesday.Checked = False And chkThursday.Checked = False And chkFriday.Checked = False And chkSaturday.Checked = False Then
                ShowNotification("Select at least one day of the week.")
                Return True
            End If
        End If

        If rbMonthly.Checked Then
            If chkJanuary.Checked = False And chkFebruary.Checked = False And chkMarch.Checked = False And chkApril.Checked = False And chkMay.Checked = False And chkJune.Checked = False And chkJuly.Checked = False And chkAugust.Checked = False And chkSeptember.Checked = False And chkOctober.Checked = False And chkNovember.Checked = False And chkDecember.Checked = False Then
                ShowNotification("Select at least one month.")
                Return True
            End If
        End If

        ' One-off runs may not be in the past, down to the time of day when the run is today.
        If rbOnce.Checked Then
            If Date.Compare(dtStartDate.Value, Date.Today) < 0 Then
                ShowNotification("The start date cannot be earlier than today.")
                Return True
            End If
            ' The run counts as today only when the start value compares equal to Date.Today.
            Dim bStartsToday As Boolean = Date.Compare(dtStartDate.Value, Date.Today) = 0
            Dim tsStartTime As TimeSpan = dtStartTime.Value.TimeOfDay
            If bStartsToday And tsStartTime < Date.Now.TimeOfDay Then
                ShowNotification("The start time has already passed for today.")
                Return True
            End If
        End If

        ' The end date only applies while its check box is checked, and it may equal the start
        ' date.
        If chkEndDate.CheckState = CheckState.Checked Then
            If Date.Compare(dtStartDate.Value, dtEndDate.Value) > 0 Then
                ShowNotification("You must enter an end day greater than the start day being scheduled.")
                Return True
            End If
        End If

        ' Applies to every schedule type, not only one-off runs.
        If Date.Compare(dtStartDate.Value, Date.Today) < 0 Then
            ShowNotification("The start date cannot be earlier than today.")
            result = True
        End If

        Return result
    End Function
    Private Sub JnButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonSave.Click

        ' OrElse skips validation entirely when the audit grid is hidden. Otherwise a False result
        ' from ValidateSettings means the settings passed.
        If Not DataGridViewAuditScheduler.Visible OrElse ValidateSettings() = False Then
            LockEditing(True)
            Log("Saving schedule.")

            ' On failure the editor reloads the stored schedule, so the unsaved edits are lost.
            If Not SaveSchedule() Then
                ShowError("The schedule could not be saved.")
                ReloadSchedule()
            Else
                Log("Schedule saved.")
                LockEditing(False)
                DataGridViewScheduler.Focus()
            End If

        End If

    End Sub
    ''
    Private Sub JnButtonDiscard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonDiscard.Click
        ' Any answer other than No discards the changes.
        If sModForms.DisplayDirty("Discard the changes made to this schedule?") <> MsgBoxResult.No Then
            LockEditing(True)
        End If
    End Sub

#End Region

#Region "DataGridViewSchedulerFunctions"


    Private Sub DataGridViewScheduler_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridViewScheduler.SelectionChanged
        ' Ignores selection changes raised while a record is being added or saved.
        If bAddingNewRecord = True Or bSavingRecord = True Then
            Exit Sub
        End If
        Try

            Dim dRowSelected As DataGridViewRow = DataGridViewScheduler.CurrentRow
            ' Moves the binding source to the selected row. A missing current row throws, and the
            ' Catch clears the progress text.
            BindingSourceScheduler.Position = dRowSelected.Index

            If BindingSourceScheduler.Count < 1 Then Exit Sub

            ' Performance mode skips the loading notification.
            If Me.PerformanceMode = False Then
                ShowNotification("Loading schedule.")
                JnProgressBar.Text = ""
                JnProgressBar2.Text = ""
            Else
                Exit Sub
            End If

        Catch ex As Exception

            JnProgressBar.Text = ""
            JnProgressBar2.Text = ""

        End Try

    End Sub

#End Region
End Class
