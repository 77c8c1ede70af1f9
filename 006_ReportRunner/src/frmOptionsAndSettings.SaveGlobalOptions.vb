' Saves the options form's global settings and reports whether the save succeeded. It first checks
' one rule between two export fields. It then writes each control's value through
' Glo.WriteOptionsMessage, with section and key names looked up by message number through
' Glo.GetMessage. Last, it calls My.Settings.Save. The write phase and the save phase are separate
' Try blocks, and every path ends at the Finish label. Option Compare Text makes the = and <>
' string checks below case-insensitive.
Option Compare Text


Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports Microsoft.Win32.TaskScheduler
Imports System.Data.SqlClient
Imports System.DirectoryServices.AccountManagement
Imports System.DirectoryServices

Partial Public Class frmOptionsAndSettings
    Inherits DevComponents.DotNetBar.Office2007Form

#Region " Save Functions "

    ''' <summary>
    ''' Returns True only when the check passes and both Try blocks finish without an exception.
    ''' Every failure path sets blnSuccess to False before reaching Finish.
    ''' </summary>
    Private Function SaveGlobalOptions() As Boolean
        Dim blnSuccess As Boolean = True

        Try

            Glo.Write_To_Log_File(Glo.GetMessage(500540))

            ' If the periodic export-destination check is on, its timing must not be blank or
            ' whitespace. When it is, the method stops before any option is written, so nothing is
            ' saved at all.
            If chkCheckExportDestination.Checked And Trim(nudTimingOfExportDestinationCheck.Text) = "" Then
                Glo.Write_To_Log_File(Glo.GetMessage(496740))
                Write_To_Log_File(GetMessage(496986))
                blnSuccess = False
                GoTo Finish
            End If

            ' Every entry here except the share level uses section 7014. Check states are stored
            ' as the strings "True" or "False" through CStr.
            Glo.WriteOptionsMessage(Glo.GetMessage(7014), Glo.GetMessage(7043), txtMasterPass.Text)
            Glo.WriteOptionsMessage(Glo.GetMessage(7014), Glo.GetMessage(7256), txtTestMasterPass.Text)
            Glo.WriteOptionsMessage(Glo.GetMessage(7014), Glo.GetMessage(499826), CStr(lblMyUserID.Checked))
            Glo.WriteOptionsMessage(Glo.GetMessage(7014), Glo.GetMessage(499855), CStr(lblMyPassword.Checked))
            Glo.WriteOptionsMessage(Glo.GetMessage(7014), Glo.GetMessage(499884), CStr(lblMyELMPassword.Checked))
            Glo.WriteOptionsMessage(Glo.GetMessage(7014), Glo.GetMessage(499911), CStr(lblMyUserIDLong.SelectedItem))


            ' Any report-view text that differs from message 499805, ignoring case, is replaced by
            ' message 490587. The value stored on the next line is SelectedItem, not Text.
            If Trim(cboReportView.Text) <> Glo.GetMessage(499805) Then
                cboReportView.Text = Glo.GetMessage(490587)
            End If

            Glo.WriteOptionsMessage(Glo.GetMessage(7014), Glo.GetMessage(499934), CStr(cboReportView.SelectedItem))

            ' An empty field or either of the two message values counts as unset and is replaced
            ' by the value from message 490645. Because the operator is Or, not OrElse, all three
            ' comparisons are always evaluated.
            If nudMaxNumberOfPastReports.Text = Glo.GetMessage(573) _
            Or nudMaxNumberOfPastReports.Text = "" _
            Or nudMaxNumberOfPastReports.Text = Glo.GetMessage(499984) Then
                nudMaxNumberOfPastReports.Text = Glo.GetMessage(490645)
            End If

            ' The stored value is trimmed and upper-cased, so case differences do not produce
            ' different stored strings.
            Glo.WriteOptionsMessage(Glo.GetMessage(7014), Glo.GetMessage(499961), Trim(UCase(nudMaxNumberOfPastReports.Text)))

            Glo.WriteOptionsMessage(Glo.GetMessage(7014), Glo.GetMessage(499999), _
                    CStr(chkShowCountByDefault.Checked))

            Glo.WriteOptionsMessage(Glo.GetMessage(7014), Glo.GetMessage(500054), _
            cboReportRunnerDefaultReportLocation.Text)
            Glo.WriteOptionsMessage(Glo.GetMessage(7014), Glo.GetMessage(500099), _
                    CStr(chkShowReportLocationOnOpenDialog.Checked))
            Glo.WriteOptionsMessage(Glo.GetMessage(7014), Glo.GetMessage(500146), _
                        cboReportViewOnStartup.Text)
            Glo.WriteOptionsMessage(Glo.GetMessage(7014), Glo.GetMessage(7295), _
            cboForwardRecurringReportsLocation.Text)



            Glo.WriteOptionsMessage(Glo.GetMessage(7014), Glo.GetMessage(500273), txtBackDaysInTreeView.Text)

            Glo.WriteOptionsMessage(Glo.GetMessage(7014), Glo.GetMessage(500296), _
                CStr(chkDeleteScheduledReportHistory.Checked))

            Glo.WriteOptionsMessage(Glo.GetMessage(7014), Glo.GetMessage(500329), _
                    CStr(chkHideDuplicates.Checked))


            Glo.WriteOptionsMessage(Glo.GetMessage(7014), Glo.GetMessage(435460), lblDBVersion.Text)

            ' This entry stores a fixed message value rather than anything entered on the form.
            Glo.WriteOptionsMessage(Glo.GetMessage(7014), Glo.GetMessage(497198), Glo.GetMessage(497223))

            Glo.WriteOptionsMessage(Glo.GetMessage(7014), Glo.GetMessage(497232), _
            CStr(chkUseRemoteUserFileLocation.Checked))

            ' This is the only entry written under section 6725 instead of 7014.
            Glo.WriteOptionsMessage(Glo.GetMessage(6725), Glo.GetMessage(236167), _
                    cboShareLevel.Text)

            Glo.WriteOptionsMessage(Glo.GetMessage(7014), Glo.GetMessage(497245), _
                        CStr(chkStartWithWindows.Checked))
            Glo.WriteOptionsMessage(Glo.GetMessage(7014), Glo.GetMessage(497268), _
            CStr(chkUseSystemTray.Checked))
            Glo.WriteOptionsMessage(Glo.GetMessage(7014), Glo.GetMessage(497285), _
                nudTimingOfExportDestinationCheck.Text)

            ' Only this call and the one at 109 pass the fourth argument True. What that flag does
            ' is decided inside WriteOptionsMessage.
            Glo.WriteOptionsMessage(Glo.GetMessage(7014), Glo.GetMessage(497318), txtExportDestinationLocation.Text, True)

            Glo.WriteOptionsMessage(Glo.GetMessage(7014), Glo.GetMessage(117822), txtLocationOfLogInOutExecutable.Text)

            Glo.WriteOptionsMessage(Glo.GetMessage(7014), Glo.GetMessage(118018), txtLocationOfRSSReader.Text)

            Glo.WriteOptionsMessage(Glo.GetMessage(7014), Glo.GetMessage(500370), CStr(chkShowReportPackingList.Checked))
            ' These numeric fields are saved as trimmed text and are not range-checked here.
            Glo.WriteOptionsMessage(Glo.GetMessage(7014), Glo.GetMessage(500433), Trim(nudDBCommandTimeout.Text))
            Glo.WriteOptionsMessage(Glo.GetMessage(7014), Glo.GetMessage(500454), Trim(nudMinutesToRecheckSharingPermissions.Text))

            Glo.WriteOptionsMessage(Glo.GetMessage(7014), Glo.GetMessage(500471), Trim(nudDaysToKeepOldVersions.Text))   '7-26-07

            Glo.WriteOptionsMessage(Glo.GetMessage(7014), Glo.GetMessage(500486), nudMinimumDaysForStatistics.Text)  '6-30-09

            Glo.WriteOptionsMessage(Glo.GetMessage(7014), Glo.GetMessage(500511), nudNumberOfItemsInThreadNewsFeedAndForum.Text, True) '9-8-09

            Glo.WriteOptionsMessage(Glo.GetMessage(7014), Glo.GetMessage(7330), cboUnitOfMeasure.Text)
            Glo.WriteOptionsMessage(Glo.GetMessage(7014), Glo.GetMessage(7426), CStr(chkOnlyAdministratorsCanUpdateReportComments.Checked))
            Glo.WriteOptionsMessage(Glo.GetMessage(7014), Glo.GetMessage(7371), CStr(nudSecondsToWaitBeforeCursorIsChanged.Checked))

            Glo.Write_To_Log_File(Glo.GetMessage(500585))

        Catch ex As Exception
            ' An exception during the writes logs its message and jumps to Finish, which skips
            ' My.Settings.Save. Writes that already ran before the failure are not undone here.
            Write_To_Log_File(GetMessage(500648) & ex.Message)
            blnSuccess = False
            GoTo Finish
        End Try

        Try
            Glo.Write_To_Log_File(Glo.GetMessage(500749))

            ' This sits in its own Try block, so a failure here still logs a message, returns
            ' False and reaches the closing log entry.
            My.Settings.Save()

            Glo.Write_To_Log_File(Glo.GetMessage(500808))

        Catch ex As Exception
            Write_To_Log_File(GetMessage(500885) & ex.Message)
            blnSuccess = False
        End Try

Finish:
        ' Every path reaches this line: a full success, a failed check, or an exception in either
        ' block.
        Glo.Write_To_Log_File(Glo.GetMessage(500990))

        Return blnSuccess
    End Function

#End Region

End Class
