Option Compare Text

Imports Report_Runner.modRoutines
Imports Report_Runner.jnGlobalFramework
Imports Report_Runner.jnGlobals

Partial Public Class frmMAINDocumentor
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    Public WithEvents BindingSource1 As System.Windows.Forms.BindingSource

    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)

        If bJNRRDEditActive Then
            ' The cancel flag comes straight from the answer to question 20004, and none of the
            ' shutdown steps in the Else branch run while edits are active.
            e.Cancel = CBool(JNQuestion(20004))
        Else
            JNProcess_KillByProcessName(gJNAppName)  'Kill process when we exit and no confirm unsaved file was present
            Call JNLocateDialogueTombstone("frmStartTimeTracking", Me, True)
            ' Command-line runs skip the confirmation, process supervision and temp folder
            ' cleanup.
            If Not gblnRunningCommandLine Then
                Dim strConfirmReply As String
                'Kill underlying processes that may be running.
                Call JNProcess_KillByProcessName(Me.Name)
                strConfirmReply = JNConfirmQuestion(JNLANG(202032))
                Dim strMessage As String = ""

                'Sub back to a special temp folder where we do not need to check temp every time on the way out.
                If gobjglobals.gDeveloperAuthorized And strConfirmReply = JNNOABBR Then
                    strMessage = jnEncrypt(jnEncrypt(JNLANG(48858), JNLANG(48909)), JNLANG(202141))
                    ' A result of 7 or more characters is kept; anything shorter, including empty,
                    ' falls back to message 6788.
                    If strMessage.Length >= 7 Then ' Check to see if we have overwritten.
                    Else
                        strMessage = JNLANG(6788)
                    End If
                Else
                    strMessage = JNLANG(6788)
                End If
                ' This is a possible point with external data. Consider this so the user has no issue.
                Call JNProcess_SuperviseProcess(Me.Name, strMessage, 5, jnC.enumProcessPriority3High)

                ' This pairs with the earlier call that passes True, with process supervision in
                ' between.
                Call JNLocateDialogueTombstone("frmStartTimeTracking", Me, False)
                JNClearTempFolder(gobjglobals.gTempFolderUnique)
            End If

            JNKillOffice(Me)
        End If
        ' This and the Try block below run on every close attempt that is not cancelled above.
        If e.Cancel Then Exit Sub
        jnFunctions.jnScriptControl = Nothing

        Try
            JNDocSaveBySender(Me)
            gobjScriptFunctionData = Nothing 'kill 1 object only.

            ' The folder value is replaced by what the clear returns, unlike the clear above,
            ' which discards it.
            gobjglobals.gTempFolderUnique = JNClearTempFolder(gobjglobals.gTempFolderUnique)

            'Bring back lost window
            Call JNShowInteractiveDialogueBox("frmStartTimeTracking", Me, True)
            Dim strMessage As String = jnC.jnSTRINGEMPTY
        Catch ex As Exception
            Call modErrorHandler.ErrorHandler(ex)
        End Try
    End Sub

    Private Sub jnSaveGridLayout()
        'Save Last Read aka "Tie Out ID"

        Call JNSaveVariable(JNLANG(202180), JNLANG(202199), JNStr(intLastJNReportRunnerNewsRecord))

        ' This is the last index, so with no columns it is -1 and the loop body never runs.
        Dim ColCount As Integer = Me.DataGridView1.Columns.Count - 1
        For i As Integer = 0 To ColCount
            'Save each column with numbers as a col name with size.
            Dim strColWidth As String = Me.DataGridView1.Columns.Item(i).ToString
        Next
    End Sub

    Private Sub jnLoadGridLayout()
        'Load each column with numbers as a col name with size.
        Dim ColCount As Integer = Me.DataGridView1.Columns.Count - 1
        For i As Integer = 0 To ColCount
            Dim strColWidth As String = Me.DataGridView1.Columns.Item(i).ToString
        Next
    End Sub

    Private Sub frmMAINDocumentor_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs)
        Try
            If e.KeyCode = Keys.F2 Then
                Select Case 1

                    Case 1
                        JNShowInteractiveDialogueBox(jnC.scrReportRunnerPreferences, Me, JNYes)

                End Select
            End If

        Catch ex As Exception
            JNErrorHandler(ex)
            ' The handler runs first, then the user is shown the full exception text.
            JNDisplayMessage(jnC.jnInformation, JNLANG(202329, ex.ToString))
        End Try

    End Sub


End Class
