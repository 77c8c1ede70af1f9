' Handles the Delete and Save buttons on the batch form. Delete matches the tree row at
' iRowLocation to a tblBatches row by name, asks for confirmation, and words the prompt by
' scheduling type and by whether tblOneOrMoreScheds holds schedules for that batch. It then
' removes the batch through DeleteBatch, through DeleteBatchOLD, or through the command-line
' handler, and refreshes the event watchers, the RTDB data, the settings table and the schedule
' counts. Save chooses between saving a new batch and saving edits from the shared flag
' bNewBatchThatNeedsToBeSaved, updates the edit-mode flags, and rebuilds the tree list.
Imports DevComponents.DotNetBar
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar.Controls
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports DevComponents.WinForms
Imports System.ServiceProcess
Imports System.Security.Cryptography
Imports DevComponents.Editors

Partial Public Class frmMAINBatch
    Inherits DevComponents.DotNetBar.Office2007RibbonForm
#Region "Buttons"
    ''' <summary>
    ''' Several outcomes are possible: a prompt answered No exits at once, a validation failure
    ''' shows the "incorrectly set up" message, and a confirmed valid batch is deleted by one of
    ''' three paths.
    ''' </summary>
    Private Sub ButtonItemDeleteJob_Click(sender As System.Object, e As System.EventArgs)
        LogUserAction("Batch Delete")
        Dim bContinue As Boolean
        Dim bIsValid As Boolean
        Dim bIsEnabled As Boolean
        ' Read from mdiParent1 at click time, this ID is passed to DeleteBatch or to the
        ' command-line delete. In legacy mode it is also compared with the selected node's ID
        ' column.
        Dim iChosenLocation As Integer = mdiParent1.iSwitchRecordsByGUID

        bContinue = True
        ' bIsValid starts False, so only a batch found in tblBatches can reach a delete.
        bIsValid = False
        bIsEnabled = True

        'this needs the batch to be the last item selected in the tree view
        Try
            ' A negative row position means no batch row is selected. Any exception raised during
            ' this check is logged and treated the same way.
            If iRowLocation < 0 Then
                ToastNotification.Show(Me, "Batch not selected to be deleted.", eToastGlowColor.Red)
                Return
            End If
        Catch ex As Exception
            ToastNotification.Show(Me, "Batch not selected to be deleted.", eToastGlowColor.Red)
            objLog.WriteToLogFile("unable to locate row position of delete")
            Exit Sub
        End Try


        ' The batch is looked up by the tree node's Name text against strConnectionName. Single
        ' quotes are doubled so the Select filter literal stays valid, e.g. O'Neil becomes
        ' strConnectionName='O''Neil'.
        If dsSQL.Tables("tblBatches").Select("strConnectionName='" & AdvTreeReportsBatches.Nodes(iRowLocation).ColumnItems("Name").WrappedText.Text.Replace("'", "''") & "'").Length = 0 Then

            ' No row matches the name here, so only a plain confirmation is shown.
            Select Case RDMsgBox("You are about to delete Batch " & _
                            """" & AdvTreeReportsBatches.Nodes(iRowLocation).ColumnItems("Name").WrappedText.Text & """" & ". " & _
                            vbCrLf & vbCrLf & "Are you sure you want to delete it?", _
                            MsgBoxStyle.YesNo, "Batch Deletion")

                Case MsgBoxResult.Yes
                    'continue
                Case MsgBoxResult.No
                    bIsValid = False
                    Exit Sub
            End Select
            ' bIsValid stays False on this path, so after a Yes answer execution reaches the
            ' "incorrectly set up" message below rather than a delete.
            bContinue = True
            bIsValid = False
            bIsEnabled = True

        Else


            ' The scheduling type of the first matching row picks the prompt wording. A value that
            ' matches none of the three cases shows no prompt and goes straight to validation.
            Select Case dsSQL.Tables("tblBatches").Select("strConnectionName='" & AdvTreeReportsBatches.Nodes(iRowLocation).ColumnItems("Name").WrappedText.Text.Replace("'", "''") & "'")(0)("strSchedulingType")
                Case "One Time Batch"
                    ' Counts the schedules whose intBatchID equals the batch's intID. The ID is
                    ' inserted as a quoted literal, e.g. intID 12 gives the filter
                    ' intBatchID='12'.
                    If dsSQL.Tables("tblOneOrMoreScheds").Select("intBatchID='" & dsSQL.Tables("tblBatches").Select("strConnectionName='" & AdvTreeReportsBatches.Nodes(iRowLocation).ColumnItems("Name").WrappedText.Text.Replace("'", "''") & "'")(0)("intID") & "'").Length <> 0 Then
                        ' This prompt is shown when schedules exist. Answering No exits before
                        ' anything is deleted.
                        Select Case RDMsgBox("You are about to delete Batch " & _
                            """" & AdvTreeReportsBatches.Nodes(iRowLocation).ColumnItems("Name").WrappedText.Text & """" & ", however, You currently have Schedule(s) actively set up to run this batch. " & _
                            vbCrLf & vbCrLf & _
                            "Do you have also want to delete the schedule(s) related to this batch?  " & _
                            vbCrLf & vbCrLf & _
                            "Doing so will delete the schedule(s) from the database with no way to recover the schedule(s)." & _
                            vbCrLf & vbCrLf & _
                            "Keep in mind that the Batch is being deleted." & _
                            vbCrLf & vbCrLf & _
                            "You will have to recreate this schedule(s) to replace this/these schedule(s).", _
                            MsgBoxStyle.YesNo, "Batch Deletion")

                            Case MsgBoxResult.Yes
                                'continue
                            Case MsgBoxResult.No
                                bContinue = False
                                bIsValid = False
                                Exit Sub
                        End Select
                    Else
                        ' No schedules reference the batch, so the plain confirmation is used.
                        Select Case RDMsgBox("You are about to delete Batch " & _
                        """" & AdvTreeReportsBatches.Nodes(iRowLocation).ColumnItems("Name").WrappedText.Text & """" & ". " & _
                        vbCrLf & vbCrLf & "Are you sure you want to delete it?", _
                        MsgBoxStyle.YesNo, "Batch Deletion")

                            Case MsgBoxResult.Yes
                                'continue
                            Case MsgBoxResult.No
                                bContinue = False
                                bIsValid = False
                                Exit Sub
                        End Select
                    End If

                ' Multi Time batches follow the same schedule check and prompts as One Time
                ' batches.
                Case "Multi Time Batch"
                    If dsSQL.Tables("tblOneOrMoreScheds").Select("intBatchID='" & dsSQL.Tables("tblBatches").Select("strConnectionName='" & AdvTreeReportsBatches.Nodes(iRowLocation).ColumnItems("Name").WrappedText.Text.Replace("'", "''") & "'")(0)("intID") & "'").Length <> 0 Then
                        Select Case RDMsgBox("You are about to delete Batch " & _
                            """" & AdvTreeReportsBatches.Nodes(iRowLocation).ColumnItems("Name").WrappedText.Text & """" & ", however, You currently have Schedule(s) actively set up to run this batch. " & _
                            vbCrLf & vbCrLf & _
                            "Do you have also want to delete the schedule(s) related to this batch?  " & _
                            vbCrLf & vbCrLf & _
                            "Doing so will delete the schedule(s) from the database with no way to recover the schedule(s)." & _
                            vbCrLf & vbCrLf & _
                            "Keep in mind that the Batch is being deleted." & _
                            vbCrLf & vbCrLf & _
                            "You will have to recreate this schedule(s) to replace this/these schedule(s).", _
                            MsgBoxStyle.YesNo, "Batch Deletion")

                            Case MsgBoxResult.Yes
                                'continue
                            Case MsgBoxResult.No
                                bContinue = False
                                bIsValid = False
                                Exit Sub
                        End Select
                    Else
                        Select Case RDMsgBox("You are about to delete Batch " & _
                        """" & AdvTreeReportsBatches.Nodes(iRowLocation).ColumnItems("Name").WrappedText.Text & """" & ". " & _
                        vbCrLf & vbCrLf & "Are you sure you want to delete it?", _
                        MsgBoxStyle.YesNo, "Batch Deletion")

                            Case MsgBoxResult.Yes
                                'continue
                            Case MsgBoxResult.No
                                bContinue = False
                                bIsValid = False
                                Exit Sub
                        End Select
                    End If

                ' The Repeat Batch prompt differs only in describing the existing schedule as an
                ' interval schedule.
                Case "Repeat Batch"
                    If dsSQL.Tables("tblOneOrMoreScheds").Select("intBatchID='" & dsSQL.Tables("tblBatches").Select("strConnectionName='" & AdvTreeReportsBatches.Nodes(iRowLocation).ColumnItems("Name").WrappedText.Text.Replace("'", "''") & "'")(0)("intID") & "'").Length <> 0 Then
                        Select Case RDMsgBox("You are about to delete Batch " & _
                            """" & AdvTreeReportsBatches.Nodes(iRowLocation).ColumnItems("Name").WrappedText.Text & """" & ", however, You have currently and Interval Schedule set up to run this batch. " & _
                            vbCrLf & vbCrLf & _
                            "Do you have also want to delete the schedule(s) related to this batch?  " & _
                            vbCrLf & vbCrLf & _
                            "Doing so will delete the schedule(s) from the database with no way to recover the schedule(s)." & _
                            vbCrLf & vbCrLf & _
                            "Keep in mind that the Batch is being deleted." & _
                            vbCrLf & vbCrLf & _
                            "You will have to recreate this schedule(s) to replace this/these schedule(s).", _
                            MsgBoxStyle.YesNo, "Batch Deletion")

                            Case MsgBoxResult.Yes
                                'continue
                            Case MsgBoxResult.No
                                bContinue = False
                                bIsValid = False
                                Exit Sub
                        End Select
                    Else
                        Select Case RDMsgBox("You are about to delete Batch " & _
                        """" & AdvTreeReportsBatches.Nodes(iRowLocation).ColumnItems("Name").WrappedText.Text & """" & ". " & _
                        vbCrLf & vbCrLf & "Are you sure you want to delete it?", _
                        MsgBoxStyle.YesNo, "Batch Deletion")

                            Case MsgBoxResult.Yes
                                'continue
                            Case MsgBoxResult.No
                                bContinue = False
                                bIsValid = False
                                Exit Sub
                        End Select
                    End If

            End Select
            ' Reaching this line means a batch row was found and was either confirmed or had an
            ' unlisted scheduling type.
            bIsValid = True
            ' The batch's bolEnabled value is read here. A disabled batch fails the check below
            ' and gets the set-up message instead of being deleted.
            bIsEnabled = dsSQL.Tables("tblBatches").Select("strConnectionName='" & AdvTreeReportsBatches.Nodes(iRowLocation).ColumnItems("Name").WrappedText.Text.Replace("'", "''") & "'")(0)("bolEnabled")

        End If

        ' Every No answer exits the handler, so bContinue is True whenever execution reaches this
        ' line.
        If bContinue = True Then
            'lets also check if this batch is associated with a folder in the event view watcher
            If bIsValid = True And bIsEnabled = True Then
                ' The current path deletes by iChosenLocation, removes the batch from the event
                ' watchers, passes XMLCurrentDataTable to UpdateRTDB, then refreshes the settings
                ' table.
                If bUseLegacyDelete = False Then
                    DeleteBatch(Me, iChosenLocation)
                    DeleteBatchFromEventWatchers(Me)
                    UpdateRTDB(XMLCurrentDataTable)
                    RefreshSettingsTable(Me, True)

                Else
                    ' The ID column text is implicitly converted for comparison with the integer.
                    ' On a match, the older in-process delete runs against the form's selection.
                    If iChosenLocation = AdvTreeReportsBatches.SelectedNode.ColumnItems("ID").WrappedText.Text Then
                        DeleteBatchOLD(Me)
                        DeleteBatchFromEventWatchers(Me)
                        UpdateRTDB(XMLCurrentDataTable)
                        RefreshSettingsTable(Me, True)

                    Else
                        Dim iRunResult As Integer
                        ' Declaring iaArgs(4) gives five elements. Only four are filled, so the
                        ' last stays Nothing.
                        Dim iaArgs(4) As String

                        ' The arguments mimic a command line: the verb, the batch ID flag, the ID
                        ' from iChosenLocation, and -nopopup.
                        iaArgs(0) = "deletebatch"
                        iaArgs(1) = "-batchID"
                        iaArgs(2) = CType(iChosenLocation, String)
                        iaArgs(3) = "-nopopup"

                        ' The delete runs through the same entry point used for command-line
                        ' invocation, after which only the settings table is refreshed.
                        iRunResult = RunningFromCMD(iaArgs)

                        RefreshSettingsTable(Me, True)
                    End If

                End If

                ' Schedule counts are rechecked after any of the three delete paths.
                CheckSchedCounts()
                LogUserAction("Batch Deleted")
            Else
                ' This message covers both an unmatched batch name and a disabled batch.
                objLog.WriteToLogFile("The selected Group was incorrectly set up. frmMAINBatch.btnDelete.ItemClick")
                RDMsgBox("The selected Group was incorrectly set up.", MsgBoxStyle.Critical, "Runner Pro")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Saves either a new batch or edits to existing batches, then rebuilds the tree list.
    ''' </summary>
    Private Sub ButtonItemSave_Click(sender As System.Object, e As System.EventArgs)
        LogUserAction("Recored Saved(Batches)")

        ' bNewBatchThatNeedsToBeSaved decides between the first save of a new batch and saving
        ' edits.
        If bNewBatchThatNeedsToBeSaved = True Then
            ' A False result from BatchSave clears both flags. A True result keeps both set, so
            ' the form stays in new-batch edit mode.
            If BatchSave(Me, True) = False Then
                bBatchEditActive = False
                bNewBatchThatNeedsToBeSaved = False
            Else
                bBatchEditActive = True
                bNewBatchThatNeedsToBeSaved = True
            End If
        Else
            ' A False result from BatchSaveEdits is reported as nothing having changed, and
            ' bBatchEditActive is left as it was.
            If BatchSaveEdits(Me, True) = False Then
                ToastNotification.Show(Me, "No Batches Have been changed to save.", eToastGlowColor.Red)
            Else
                bBatchEditActive = False
            End If
        End If

        ' The tree list is rebuilt on every path, including a save that returned False.
        RefreshAdvTreeSettingsList(Me)
    End Sub
#End Region
End Class
