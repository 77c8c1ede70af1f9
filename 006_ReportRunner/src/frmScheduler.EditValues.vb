' Loads the scheduled-task row at CurrentRow of jnDataView into the scheduler form's edit
' controls, reading each column through the jnUserConfig.lstScheduledTasks indexes.
' SetValuesForEdit returns True once every control is filled. Otherwise it returns False after
' logging the exception to dtErrors. Option Compare Text makes the Like tests below
' case-insensitive.
Option Compare Text

Imports System.Xml.Serialization

Imports DevComponents.Schedule.Model
Imports Newtonsoft.Json

Imports Microsoft.Win32
Imports DevComponents.DotNetBar
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmScheduler
    Inherits DevComponents.DotNetBar.Office2007Form


#Region "  Constructors  "


#End Region

#Region "  Methods   "

    ''' <summary>
    ''' Fills the controls in a fixed order. If any conversion throws, for example CInt or CBool on
    ''' a DBNull cell, the remaining controls are skipped and keep whatever they showed before.
    ''' </summary>
    Private Function SetValuesForEdit() As Boolean

        Try
            ' The stored filter-selection text is handed to the helper that checks combo items by
            ' their text, so the items that get checked depend on that helper's matching.
            Me.SetCheckedComboBoxItemCheckedStateByText(Me.ddcbFilterSelectionSelection, Me.jnDataView.Item(Me.CurrentRow)(jnUserConfig.lstScheduledTasks.FilterSelection))

            ' A NumericUpDown throws ArgumentOutOfRangeException when the stored number lies
            ' outside its Minimum/Maximum. That exception ends the load through the Catch.
            Me.nudScheduleEndOccurrences.Value = CInt(Me.jnDataView.Item(Me.CurrentRow)(jnUserConfig.lstScheduledTasks.ScheduleEndOccurrences))
            Me.nudScheduleEndRepeatCount.Value = CInt(Me.jnDataView.Item(Me.CurrentRow)(jnUserConfig.lstScheduledTasks.ScheduleEndAfter))
            Me.dtpScheduleEndDate.Value = CDate(Me.jnDataView.Item(Me.CurrentRow)(jnUserConfig.lstScheduledTasks.ScheduleEndDate))

            Me.cbPause.Checked = CBool(Me.jnDataView.Item(Me.CurrentRow)(jnUserConfig.lstScheduledTasks.PauseTask))

            Me.nudEffectiveageHour.Value = CInt(Me.jnDataView.Item(Me.CurrentRow)(jnUserConfig.lstScheduledTasks.EffectiveageHour))
            Me.nudEffectiveageMinute.Value = CInt(Me.jnDataView.Item(Me.CurrentRow)(jnUserConfig.lstScheduledTasks.EffectiveageMinute))
            Me.nudEffectiveageDay.Value = CInt(Me.jnDataView.Item(Me.CurrentRow)(jnUserConfig.lstScheduledTasks.EffectiveageDay))
            Me.nudEffectiveageWeek.Value = CInt(Me.jnDataView.Item(Me.CurrentRow)(jnUserConfig.lstScheduledTasks.EffectiveageWeek))
            Me.nudEffectiveageMonth.Value = CInt(Me.jnDataView.Item(Me.CurrentRow)(jnUserConfig.lstScheduledTasks.EffectiveageMonth))

            Me.nudReportPaginationIntervalMinutes.Value = CInt(Me.jnDataView.Item(Me.CurrentRow)(jnUserConfig.lstScheduledTasks.ReportPaginationIntervalMinutes))
            Me.nudSpaceAfterParagraph.Value = CInt(Me.jnDataView.Item(Me.CurrentRow)(jnUserConfig.lstScheduledTasks.SpaceAfterParagraph))

            ' This is not taken from the row; the button always gets the image keyed "redx.png",
            ' and IndexOfKey yields -1 if that key is absent.
            Me.btnClearINFCacheFileAtStartup.ImageIndex = Me.imgListForComboBoxes.Images.IndexOfKey("redx.png")

            Me.cbDeleteSourceFilesAfterUpload.Checked = CBool(Me.jnDataView.Item(Me.CurrentRow)(jnUserConfig.lstScheduledTasks.DeleteSourceFilesAfterUpload))


            Dim strFolderPermissions As String = CStr(Me.jnDataView.Item(Me.CurrentRow)(jnUserConfig.lstScheduledTasks.FolderPermissions))

            ' Because of Option Compare Text, "legacy" in any letter case selects the default
            ' option. Every other value, including an empty one, selects the ACL option.
            If (strFolderPermissions Like "Legacy*") Then
                Me.optDefaultFolderPermissions.Checked = True
            ElseIf strFolderPermissions Like "ACLs*" Then
                Me.optUseACLsToSetFolderPermissions.Checked = True
            Else
                Me.optUseACLsToSetFolderPermissions.Checked = True
            End If

            Me.chkBxReportRunnerCannotDeleteItself.Checked = CBool(Me.jnDataView.Item(Me.CurrentRow)(jnUserConfig.lstScheduledTasks.ReportRunnerCannotDeleteItself))


            Me.chkBxReportRunnerSkipFileUploadAfterRptCreation.Checked = CBool(Me.jnDataView.Item(Me.CurrentRow)(jnUserConfig.lstScheduledTasks.ReportRunnerSkipFileUploadAfterRptCreation))


            Dim dateSkipRptRunDays As Object = Me.jnDataView.Item(Me.CurrentRow)(jnUserConfig.lstScheduledTasks.SkipReportDaysSetting)
            ' IsDBNull is tested first so the string checks never see DBNull. An empty, null or
            ' CONTENT_NULL cell is replaced by a JSON array holding only today's date, so the
            ' deserialization below always gets valid input.
            If IsDBNull(dateSkipRptRunDays) OrElse String.IsNullOrEmpty(dateSkipRptRunDays) OrElse CStr(dateSkipRptRunDays) = c.CONTENT_NULL Then
                dateSkipRptRunDays = JsonConvert.SerializeObject(New DateTime() {DateTime.Today})
            End If

            ' The column holds a JSON array of DateTime values, which becomes the set of
            ' highlighted skip days.
            Dim arrDates As IEnumerable(Of DateTime) = JsonConvert.DeserializeObject(Of DateTime())(CStr(dateSkipRptRunDays))
            ' Clearing first keeps special days from a previously edited row from carrying over.
            Me.dteXSkipReportOnDates.SpecialDays.Clear()
            ' The handler is detached around SetSpecialDays so any SelectedValueChanged raised
            ' while loading the dates doesn't reach it. It is then reattached for user edits.
            RemoveHandler Me.dteXSkipReportOnDates.SelectedValueChanged, AddressOf Me.dteXSkipReportOnDates_SelectedValueChanged
            Me.dteXSkipReportOnDates.SetSpecialDays(arrDates, Color.DeepPink)
            AddHandler Me.dteXSkipReportOnDates.SelectedValueChanged, AddressOf Me.dteXSkipReportOnDates_SelectedValueChanged


            Me.chkBxSkipSubsequentRptsAfterXNumOfFoldersDeleted.Checked = CBool(Me.jnDataView.Item(Me.CurrentRow)(jnUserConfig.lstScheduledTasks.ReportRunnerSkipSubsequentRptsAfterXNumOfFoldersDeleted))
            ' CStr throws on a DBNull cell, so an unset count or address aborts the load.
            Me.txtXNumOfFoldersBeforeSkipReports.Text = CStr(Me.jnDataView.Item(Me.CurrentRow)(jnUserConfig.lstScheduledTasks.NumOfDeletedDirsBeforeReportsDisabled))
            Me.txtXNumOfFoldersGrowingOnReportsEmailAddy.Text = CStr(Me.jnDataView.Item(Me.CurrentRow)(jnUserConfig.lstScheduledTasks.EmailAddysOfRptsMonitoringMapDirs))

            Me.cbCustom57A.Checked = CBool(Me.jnDataView.Item(Me.CurrentRow)(jnUserConfig.lstScheduledTasks.CustomBrisanix57A))


            Me.cbCustomDontRescheduleVELROVIO.Checked = CBool(Me.jnDataView.Item(Me.CurrentRow)(jnUserConfig.lstScheduledTasks.CustomDontRescheduleVELROVIO))


            ' The raw cell value is assigned; the selection only changes if it equals one of the
            ' list's values.
            Me.cddlDefaultDrill.SelectedValue = Me.jnDataView.Item(Me.CurrentRow)(jnUserConfig.lstScheduledTasks.DDIdx)


            Dim CurrentOnCompleteRunProgramOrCommand As String = Me.jnDataView.Item(Me.CurrentRow)(jnUserConfig.lstScheduledTasks.OnCompleteRunProgramOrCommand)
            ' Multiple commands are stored on one line separated by the pipe token. Replacing each
            ' token with CRLF shows one command per line in the text box.
            CurrentOnCompleteRunProgramOrCommand = Replace(CurrentOnCompleteRunProgramOrCommand, c.VB_WORKING_STRING_PIPE, c.VBCRLF)
            Me.rtfOnCompleteRunProgramOrCommand.Text = CurrentOnCompleteRunProgramOrCommand

            Me.cbExtraDropFolderCopy.Checked = CBool(Me.jnDataView.Item(Me.CurrentRow)(jnUserConfig.lstScheduledTasks.ExtraDropFolderCopy))

            Me.tbSpecialCustomStuff.Text = CStr(Me.jnDataView.Item(Me.CurrentRow)(jnUserConfig.lstScheduledTasks.SpecialCustomStuff))


            Return True

        Catch ex As Exception
            ' The error row records the current method's name; the False result lets the caller
            ' stop the edit.
            clsErrorHandler.AddErrorDataRow(Me.dtErrors, ex, clsErrorHandler.REPORT_RUNNER_ERR_ERROR_OCCURRED, Common.GetCurrentMethod())
            Return False
        End Try

    End Function

#End Region


End Class
