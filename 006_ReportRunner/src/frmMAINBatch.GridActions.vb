' Handles the report grid and two toolbar buttons on the main batch form. A double-click, or a
' caller passing an action code, finds the record bound to the selected grid row and stores its
' RecordGUID in the shared strCurrentRecordGUID field. It then refreshes the status and dashboard
' and either changes that row's State or starts a follow-on notification or clone. Right-click and
' sort keep that field and the dashboard in step with the grid. The expression dialog opens only
' when jnClassMutex.WaitOne succeeds, and the settings dialog opens only when the main INI file
' exists, after which settings are reloaded.
Imports System.Net.Mail
Imports System
Imports System.IO
Imports System.IO.Ports
Imports Twilio
Imports Twilio.Rest.Api.V2010.Account
Imports Twilio.Types
Imports Newtonsoft.Json

Partial Public Class frmMAINBatch
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    ''' <summary>
    ''' The optional argument picks the action, and a plain double-click means EDIT. A selected cell
    ''' is required, and the DataTable row used is the one bound to the selected grid row, so a
    ''' sorted grid still reaches the record the user picked.
    ''' </summary>
    Private Sub jnDataGridViewX1_DoubleClick(sender As Object, e As EventArgs, Optional ByVal strRunOrOfforEdit As String = "EDIT")
        Dim XMLCurrentDataGridRow As DataGridViewRow = jnDataGridViewX1.Rows(jnDataGridViewX1.SelectedCells(0).RowIndex)
        ' The GUID is stored before any action runs, so every case, including a cancelled STAT
        ' prompt, leaves the form pointing at this record.
        strCurrentRecordGUID = CType(XMLCurrentDataGridRow.DataBoundItem, DataRowView).Row("RecordGUID")
        ShowStatus(Me, strCurrentRecordGUID)
        UpdateDashboard(Me, strCurrentRecordGUID)

        Select Case strRunOrOfforEdit
            Case "EDIT"
                ' Editing is refused while State reads Running, and the row is left unchanged.
                If CStr(NullCheck(CType(XMLCurrentDataGridRow.DataBoundItem, DataRowView).Row("State"))) = "Running" Then
                    ShowErrorMessage("Report Is Currently Running!")
                    Exit Sub
                End If

                UpdateAnyRow(CType(XMLCurrentDataGridRow.DataBoundItem, DataRowView).Row, "State", "Editing")

                ' Commits the table's pending changes, so the new State no longer counts as a
                ' pending modification.
                XMLCurrentDataTable.AcceptChanges()

                ' A blank RecordGUID sends the recipients notification and stops; any other value
                ' sends the report notification.
                If CStr(NullCheck(CType(XMLCurrentDataGridRow.DataBoundItem, DataRowView).Row("RecordGUID"))) = "" Then
                    CadenceNotification(Me, Me, Nothing, "recipients")
                    Exit Sub
                Else
                    CadenceNotification(Me, Me, Nothing, "report")
                End If


            Case "RUN"
                ' RUN only shows the trimmed State in a message and changes nothing.
                ShowErrorMessage(Trim(CStr(NullCheck(CType(XMLCurrentDataGridRow.DataBoundItem, DataRowView).Row("State")))))

            ' RUNNOPDF, RUNTEXT and RUNRAW only write a new State (Running, Text or
            ' strFlagCharacters) and commit it.
            Case "RUNNOPDF"
                UpdateAnyRow(CType(XMLCurrentDataGridRow.DataBoundItem, DataRowView).Row, "State", "Running")
                XMLCurrentDataTable.AcceptChanges()

            Case "RUNTEXT"
                UpdateAnyRow(CType(XMLCurrentDataGridRow.DataBoundItem, DataRowView).Row, "State", "Text")
                XMLCurrentDataTable.AcceptChanges()

            Case "RUNRAW"
                UpdateAnyRow(CType(XMLCurrentDataGridRow.DataBoundItem, DataRowView).Row, "State", strFlagCharacters)
                XMLCurrentDataTable.AcceptChanges()

            Case "STAT"
                Dim strState As String = InputBox("State: ", "Set State", "")
                ' Blank or whitespace input, which includes pressing Cancel because InputBox then
                ' returns an empty string, leaves the row alone. Otherwise typing hold sets State
                ' to "State: hold".
                If Trim(strState) <> "" Then
                    UpdateAnyRow(CType(XMLCurrentDataGridRow.DataBoundItem, DataRowView).Row, "State", "State: " & strState)
                    XMLCurrentDataTable.AcceptChanges()
                    Exit Sub
                End If

            Case "CLONE"
                CloneRecordWithNoPrompt(Me, Me, Nothing)

        End Select

    End Sub

    Private Sub jnDataGridViewX1_MouseDown(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.Right Then
            Dim selectedRowIndex As DataGridView.HitTestInfo = jnDataGridViewX1.HitTest(e.X, e.Y)
            ' Only clicks on a cell count; clicks on headers or empty grid area are ignored.
            If selectedRowIndex.Type = DataGridViewHitTestType.Cell Then
                ' An already selected row keeps a multi-row selection intact. Otherwise the
                ' selection shrinks to the row under the pointer, so later actions use that row.
                If Not jnDataGridViewX1.Rows(selectedRowIndex.RowIndex).Selected = True Then
                    jnDataGridViewX1.ClearSelection()
                    jnDataGridViewX1.Rows(selectedRowIndex.RowIndex).Selected = True
                End If

                Me.strCurrentRecordGUID = CType(jnDataGridViewX1.Rows(selectedRowIndex.RowIndex).DataBoundItem, DataRowView).Row("RecordGUID")
                UpdateDashboard(Me, Me.strCurrentRecordGUID)
            End If
        End If
    End Sub

    Private Sub jnDataGridViewX1_Sorted(sender As Object, e As EventArgs)
        ' The stored GUID names a record rather than a position, so it still holds after rows are
        ' reordered.
        UpdateDashboard(Me, strCurrentRecordGUID)
    End Sub

    Private Sub EditToolStripMenuItem_Click(sender As Object, e As EventArgs)
        CadenceNotification(Me, Me, Nothing, "CLONE")
    End Sub

    Private Sub ButtonItemExpression_Click(sender As Object, e As EventArgs)

        Dim MutexInstance As jnClassMutex = New jnClassMutex
        MutexInstance._MutexName = "frmMAINBatch.ButtonItemExpression_Click"
        MutexInstance._WaitTimeInSeconds = 10

        ' Waits up to the ten seconds set above. If another holder keeps the mutex, only its
        ' holder text is shown.
        If MutexInstance.WaitOne Then
            My.Forms.frmExpressions.Icon = My.Resources.IconExpressions
            My.Forms.frmExpressions.PictureBoxHeader.Image = Me.ButtonItemExpression.Image
            My.Forms.frmExpressions.Text = "Expressions"
            Dim dlgResult As DialogResult = My.Forms.frmExpressions.ShowDialog()
            ' Disposing the default instance makes the next My.Forms access build a fresh dialog.
            My.Forms.frmExpressions.Dispose()
            ' _Completed is set only after the dialog has closed.
            MutexInstance._Completed = True
        Else
            ShowErrorMessage(MutexInstance._ExclusiveHolder)
        End If

        ' Release runs on both branches, whether or not the wait succeeded.
        MutexInstance.ReleaseMutex()
        MutexInstance = Nothing

    End Sub

    Private Sub ButtonItemINISettings_Click(sender As Object, e As EventArgs)
        ' When the INI file cannot be reached, the method stops before the dialog is set up.
        If Not File.Exists(Me.AppMainIniFile.FullName) Then
            ShowErrorMessage("Network locations of load settings are currently offline. Please try again later.")
            Exit Sub
        End If

        My.Forms.frmINISettings.Icon = My.Resources.IconSettings
        My.Forms.frmINISettings.PictureBoxHeader.Image = Me.ButtonItemINISettings.Image
        My.Forms.frmINISettings.Text = Me.ButtonItemINISettings.Text
        My.Forms.frmINISettings.strFileNameSuffix = "Settings"
        ' Browse, New and Delete are hidden, so the dialog works only on its current INI file.
        My.Forms.frmINISettings.ButtonXBrowse.Visible = False
        My.Forms.frmINISettings.ButtonXNew.Visible = False
        My.Forms.frmINISettings.LabelXFileName.Text = My.Forms.frmINISettings.INIFileName
        My.Forms.frmINISettings.ButtonXDelete.Visible = False
        Dim dlgResult As DialogResult = My.Forms.frmINISettings.ShowDialog(Me)
        My.Forms.frmINISettings.Dispose()
        ' Settings are reloaded whatever the dialog result was.
        RefreshSettings(Me)

    End Sub

End Class
