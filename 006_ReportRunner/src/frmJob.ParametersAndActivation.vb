' Handles the job form's parameter button and its activation checks. The parameter handler needs a
' prior analysis and asks whether to replace existing parameters. It then sets the form's opacity
' around a dialog. Activation does nothing while analysis runs or when intIsMissingCrystalRuntime
' returns true. Otherwise it re-checks access to the chosen report path, taking one branch or the
' other depending on whether a scalar query result equals gstrREQUESTOR.
Imports System.Drawing.Printing
Imports System.ServiceProcess

Partial Public Class frmJob
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub JnButtonParameters_Click(sender As Object, e As EventArgs)
        If bReportAnalyzed = False Then
            MsgBox("Analyze Report " & "before setting any parameters.", vbOKOnly + vbInformation, ReportRunner)
            ' After the notice, analysis starts and the click ends, so parameters can only be set
            ' with a later click.
            Call ButtonAnalyze_Click(Me, Nothing)
            Exit Sub
        End If

        ' Either answer is recorded through SetFieldsInvoked, but only Yes goes on to the dialog.
        If MsgBox(StringJust(Trim(CStr(JnComboReportFile.jnSelectedValue))) & " already has parameters. Do you want to create new parameters?", vbYesNo + vbQuestion) = MsgBoxResult.No Then
            Call SetFieldsInvoked(gintFALSE)
            Exit Sub
        Else
            Call SetFieldsInvoked(gintTRUE)

        End If

        ' Opacity is set to 0 before the dialog and to 50 after it returns.
        jnFunctions.intOpacity(Me, 0)

        Call ChangeInventory(JnComboReportFile.jnSelectedValue)

        Dim nDialogResult As DialogResult = FormDialog(Me)

        Call jnFunctions.intOpacity(Me, 50)

        Return

    End Sub

    Private Sub frmJob_Activated(sender As Object, e As System.EventArgs)

        ' ================================================================
        ' process is running after close save will generate error 
        ' ================================================================
        If bFormAnalysisRunning = True Then
            ' Stops the analysis timer and leaves, so no access checks run during analysis.
            JnAnalyzeTimer.Stop()
            Exit Sub
        End If

        If jnFunctions.intIsMissingCrystalRuntime(Me, "Crystal" & "job-Activated", gintTRUE) Then

            Exit Sub
        End If

        ' The trimmed scalar result picks the branch: equal to gstrREQUESTOR, or the other branch.
        If Trim(ocmdJSLocal.ExecuteScalar.ToString) = gstrREQUESTOR Then

            If bIsNew And bBrowseOnce = gTRUE Then
                ' The flag is cleared before browsing, so a new job's browse opens only once
                ' however often the form activates.
                bBrowseOnce = gFALSE
                Call ButtonBrowse_Click(Me, Nothing)
            End If

            If ocmbJSReportPath.Text <> gstrEmpty And bReportAnalyzed = gTRUE Then
                Dim strMsgAccess As String = "Cannot access report  """ & ocmbJSReportPath.Text & """. Click BROWSE button to specify another report."
                ' Skips the access check when the status bar already shows exactly this message.
                If Not strMsgAccess = JnStatusBar.Text Then
                    If blnAccessDenied(ocmbJSReportPath.Text) = True Then
                        bReportAnalyzed = gFALSE
                        Call UpdateStatusbar(strJNF_CANNOT_ACCESS_REPORT & """" & ocmbJSReportPath.Text & """. Click BROWSE to specify another report.")
                        Exit Sub
                    Else
                        ' When access succeeds, the grid data is loaded back into the form.
                        Call GetGridDataToForm()
                    End If
                End If

            End If

        Else ' rr unified
            If ocmbJSReportPath.Text <> gstrEmpty Then
                ' Here only a report not yet analyzed is checked; a denied path posts the error
                ' and exits.
                If bReportAnalyzed = gFALSE And (ocmbJSReportPath.Text <> "") Then
                    If blnAccessDenied(ocmbJSReportPath.Text) = gTRUE Then
                        Call UpdateStatusbar(strJNF_CANNOT_ACCESS_REPORT & """" & ocmbJSReportPath.Text & """. Click BROWSE to specify another report.")
                        bReportAnalyzed = gFALSE
                        Exit Sub ' SHOW ERROR MESSAGE ON STATUS BAR!
                    End If
                End If
            End If
        End If

        ' ================================================================
        ' end   requestor specific
        ' ================================================================

    End Sub

End Class
