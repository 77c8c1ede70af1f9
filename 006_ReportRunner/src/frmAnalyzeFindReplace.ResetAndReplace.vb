' Handles two buttons on the find-and-replace form. The reset path asks for confirmation, clears
' the batch folder, deletes the form's database record and sets the form up as new. The replace
' path records the requested change through a stored procedure, then walks the first column of
' ugLog's grid and rewrites each matching row through RunThis. Both paths share state held
' elsewhere: ReportRunner's cancel flags, the ggProgress form and the accumulated strUpdateLog
' text. The replace path needs ugLog's grid to be filled beforehand, and it closes ugLog and the
' progress form when it finishes.
Imports Newtonsoft.Json
Imports ReportAnalyzer

Partial Public Class frmAnalyzeFindReplace
    Inherits DevComponents.DotNetBar.Office2007Form

#Region " Reset Back to default commands"

    Private Sub JnButtonReset_Click(sender As Object, e As EventArgs)

        ' The whole reset depends on GetSQLSAFromParams returning SaveChanges.Yes; for any other
        ' result the form is not even closed.
        If GetSQLSAFromParams = SaveChanges.Yes Then
            ugLog.JnDataGridView1.DataSource = Nothing
            ReportRunner.bShowCancelButton = True

            ' The confirmation is only offered when CheckRequiredFields returns False; when it
            ' returns True, nothing is deleted but the form still closes below.
            If Not CheckRequiredFields(Me) Then
                If (FCMsgBox("Are you sure you want to reset all od the changes made (to show the default commands) for [" & SpecificTask & "]?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question, "Confirm reset") = vbYes) Then
                    ' Batch files are removed before the database record is deleted and the form
                    ' is set up fresh.
                    FolderAndFileDelete(gAppDataBatchesFolder, "*.*") ' we need to delete these because they caused a problem
                    DeleteRecordFromDBtable(Me)
                    NewButtonSetup(Me)
                End If
            End If

            ' Runs whether or not the user confirmed the reset.
            CloseCurrentForm(Me)
        End If

    End Sub

#End Region

#Region " Find and Replace on Update Remittance Code"

    Private Sub JnButtonReplace_Click(sender As Object, e As EventArgs)
        ' Empty or non-numeric text in the box is treated the same as '0' updates.
        Dim iEnteredUpdates As Integer
        If Not Integer.TryParse(JnTextBoxNumberUpdates.Text, iEnteredUpdates) OrElse iEnteredUpdates = 0 Then
            LogThis("Cancelling Update Remittance Code Report as there are '0' updates")
            Exit Sub
        Else
            If FCMsgBox("Are you sure you want to update '" & JnTextBoxNumberUpdates.Text & "' records from '" & JnTextBoxFindString.Text & "' to '" & JnTextBoxReplacementString.Text & "'?", MsgBoxStyle.YesNo) <> vbYes Then
                Exit Sub
            End If
        End If
        'Perform the update here in the DB
        Dim Cols(5) As String
        ' Cols holds name/value pairs in indexes 0 to 5, for example Counter/"3", FindString/find
        ' text, ReplacementString/replacement text, which are passed to the stored procedure.
        Cols(0) = "Counter"
        Cols(1) = RTrim(JnTextBoxNumberUpdates.Text)
        Cols(2) = "FindString"
        Cols(3) = JnTextBoxFindString.Text
        Cols(4) = "ReplacementString"
        Cols(5) = JnTextBoxReplacementString.Text

        Dim SQL = MakeSQL(Me)
        Dim strDecision As String

        ' A True result lets the update go on; a False result is logged as the report already
        ' existing.
        If CheckRequiredFields(Me, Not CausesValidation, False, SQL) Then strDecision = "Y" Else strDecision = "N"

        If strDecision = "N" Then
            LogThis("Cancelling it as the report [" & JnTextBoxFindString.Text & "] already exists", LogLineType.WarningError)
            Exit Sub
        End If

        Dim bCancelled As Boolean
        Dim bRowFailed As Boolean

        ' The stored procedure runs before any grid row is touched, so cancelling later does not
        ' undo this change.
        Call ChangeCodeDBWithSP("jnReportUpdateRemittanceCode", StmtSave, Cols)

        Dim strFailScanText As String
        strFailScanText = ""
        Dim iTempNumberUpdates As Integer
        iTempNumberUpdates = 0
        Dim strFindString As String = JnTextBoxFindString.Text
        Dim strReplacementString As String = JnTextBoxReplacementString.Text

        ReportRunner.bCancelButtonPressed = False  'use the cancel button here

        ggProgress = New ProgressForm  'set the properties of the progress

        With ggProgress
            .bShowCancelButton = True
        End With
        ShowStatus(ggProgress)

        CentreAForm(ggProgress)
        ' The progress range uses RowCount - 1, the same upper bound as the row loop.
        Call SetupProgress(ggProgress.JnTextBoxProgress1, ugLog.ProgressBar1, Me.ugLog.JnDataGridView1.RowCount - 1, "=")

        ' The counter starts at the entered count and grows by one per matched row, so 3 entered
        ' plus 2 matches ends at 5. The logged "Updates Count" is taken before the loop, so it
        ' shows 3.
        iTempNumberUpdates = Convert.ToInt32(JnTextBoxNumberUpdates.Text)
        strUpdateLog = strUpdateLog & vbCrLf & "Updates Count = " & iTempNumberUpdates.ToString

        Dim iRows As Integer = Convert.ToInt32(ugLog.JnDataGridView1.RowCount) - 1
        ' With an empty grid iRows is -1 and the loop body never runs.
        For i = 0 To iRows Step 1

            ' Pumping messages here lets the progress form's cancel button set
            ' bCancelButtonPressed between rows.
            System.Windows.Forms.Application.DoEvents()

            ' A row is picked when the find string occurs in the cell text, ignoring case.
            If InStr(UCase(Me.ugLog.JnDataGridView1.Item(0, i).Value), UCase(strFindString)) Then
                iTempNumberUpdates += 1
                ggProgress.JnTextBoxProgress1.AppendText("Updated Row " & i & ": " & FixNull(Me.ugLog.JnDataGridView1.Item(0, i).Value, "") & vbCrLf)

                Dim strTempNewStringReplacement = ReplaceTokens(strFindString, strReplacementString, FixNull(Me.ugLog.JnDataGridView1.Item(0, i).Value, ""))
                Dim strStringReplaced As String = ""
                Dim sLines(1) As String

                Try
                    ' The replacement is applied to the JSON-parsed form of the cell, not to the
                    ' raw cell text.
                    strStringReplaced = ConvertToJsonAndParseForCode(FixNull(Me.ugLog.JnDataGridView1.Item(0, i).Value))
                    ' Replace ignores case here, like the test above.
                    strStringReplaced = Replace(strStringReplaced, strFindString, strReplacementString, 1, -1, CompareMethod.Text) ' do the replacement here

                    ' JSON output goes to RunThis with an extra True argument; other text uses the
                    ' shorter call.
                    Select Case (CheckIfIsJson(strStringReplaced))
                        Case True
                            Call RunThis("Save the updated line from the log to the BOMGAR - we have a JSON command here", strStringReplaced, False, True)
                        Case False
                            Call RunThis("Save the updated line from the log to the BOMGAR", strStringReplaced, False)
                    End Select

                    strUpdateLog = strUpdateLog & vbCrLf & vbCrLf & "Replaced " & strFindString & " with " & strReplacementString & " to have this: '" & strStringReplaced & "'"
                Catch ex As Exception
                    ' A failure on one row does not stop the loop; the remaining rows are still
                    ' tried.
                    bRowFailed = True
                    ' The error text comes from ReplacementToLookFor with "Error" and the original
                    ' cell value; it is shown and also logged.
                    sLines(1) = ReplacementToLookFor(strFindString, strReplacementString, "Error", FixNull(Me.ugLog.JnDataGridView1.Item(0, i).Value, ""))
                    System.Windows.Forms.Application.DoEvents()
                    ShowMessage("Here: " & sLines(1), bRowFailed)
                    LogThis(sLines(1))
                End Try

            End If

            ' Cancel is only checked after a row is handled, so the current row always completes
            ' first.
            If ReportRunner.bCancelButtonPressed Then
                LogThis("Cancel Pressed - waiting to cancel this process during the next line update.")
                bCancelled = True
                Exit For
            End If

        Next

        Try
            ShowMessage(strUpdateLog, True)
            Call FolderAndFileDelete(gAppDataBatchesFolder, "*.*") ' we need to delete these because they caused a problem
            ' The log file is written after the batch folder has been cleared.
            Call SaveToLogFile(strTempLogFile, strUpdateLog)  'write the data into the Log File
            ShowMessage("JSON Update Log File has been written as [" & strTempLogFile & "]", True)

            ggProgress.Close()
            ugLog.Close()
        Catch ex As Exception
            ggProgress.Close()
            ugLog.Close()


            Dim strData As String
            strData = "ERROR: " & vbCrLf & ex.ToString
            Dim bReturnData As Boolean = LogThis(strData)
            SendCopiesOfLog()
        End Try

        If Not bCancelled Then
            ShowMessage("Find and Replace on the lines, saving the updated line in the database for the next time the app is run.", True)
        Else
            ShowMessage("Find and Replace on the lines has been cancelled. If you want to modify the line more specifically, then create another Find and Replace line.", True)
        End If

        ' A Dev Mode value of "Yes" just closes the form. Any other value reopens the form in edit
        ' mode and closes it only when CheckRequiredFields returns False.
        Dim strResult = CStr(GetSQLResult("Select Top 1 SettingValue from GlobalSettings where Setting = 'Dev Mode'")) ' set the global value
        Select Case strResult
            Case "Yes"
                Dim bDone = CloseCurrentForm(Me, Nothing)
            Case Else
                Dim bReturned As Boolean = RunThisFormNew(Me, Me, Nothing, MENUOPTIONEDIT)
                If Not CheckRequiredFields(Me) Then
                    Dim bDone = CloseCurrentForm(Me, Nothing)
                End If
        End Select

    End Sub

#End Region

End Class
