Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DevComponents.DotNetBar

Partial Public Class frmEventsEditorSQL
    Inherits Office2007Form

    ''' <summary>
    ''' Every check runs before any value is written, so a failed check leaves the rule list's
    ''' fields as they were and keeps the dialog open.
    ''' </summary>
    Private Sub JnButtonOK_Click(sender As Object, e As EventArgs)
        ' Start and end times are required only when the time window is enabled.
        If JnCheckEnableTimeWindow.CheckState = CheckState.Checked Then
            If Trim(JnTimeSpanEditStart.Text) = "" Then
                Call ShowPopup(My.Resources.String402)
                Exit Sub
            End If
            If Trim(JnTimeSpanEditEnd.Text) = "" Then
                Call ShowPopup(My.Resources.String405)
                Exit Sub
            End If
        End If

        If Trim(JnStringInputRuleName.Text) = "" Then
            Call ShowPopup(My.Resources.String408)
            JnStringInputRuleName.Focus()
            Exit Sub
        End If
        ' A batch file is required only for an active rule, so an inactive rule can be saved
        ' without one.
        If JnCheckIsActive.Checked Then
            If Trim(JnStringCheckBatchFileName.Text) = "" Then
                Call ShowPopup(My.Resources.String408)
                JnStringCheckBatchFileName.Focus()
                Exit Sub
            End If
        End If
        ' The edited rule goes back through frmEventsListSQL's fields, and then the dialog closes.
        strLastButton = ""
        frmEventsListSQL.strRuleName = Trim(JnStringInputRuleName.Text.ToString)
        frmEventsListSQL.strTriggerBatchQuery = Trim(JnStringCheckTriggerBatch.Text.ToString)
        frmEventsListSQL.strRunThisBatch = Trim(JnStringCheckBatchFileName.Text.ToString)

        frmEventsListSQL.strPreBatchQuery = Trim(JnStringInputPreBatch.Text.ToString)
        frmEventsListSQL.strAfterBatchQuery = Trim(JnStringInputPostBatch.Text.ToString)

        ' With the window disabled, both times are stored as empty strings, so an empty start and
        ' end means the rule has no time window.
        If JnCheckEnableTimeWindow.CheckState = CheckState.Checked Then
            frmEventsListSQL.strTimeStart = JnTimeSpanEditStart.Text
            frmEventsListSQL.strTimeEnd = JnTimeSpanEditEnd.Text
        Else
            frmEventsListSQL.strTimeStart = ""
            frmEventsListSQL.strTimeEnd = ""
        End If
        If JnCheckIsActive.Checked Then
            frmEventsListSQL.strStatus = "Active"
        Else
            frmEventsListSQL.strStatus = "Inactive"
        End If

        ' The date and time parts follow the current culture's short formats, so the stored text
        ' changes with regional settings.
        frmEventsListSQL.strDateLastUpdated = Now.ToShortDateString & My.Resources.String417 & Now.ToShortTimeString

        Me.Close()

    End Sub
    Private Sub JnButtonBrowseBatchFileName_Click(sender As Object, e As EventArgs)
        JnFileNameBatch.InitialDirectory = frmMain.JnStringCheckBatchFolder.Text
        ' FileName is cleared first, so a cancelled dialog returns an empty name and the current
        ' batch file text is kept.
        JnFileNameBatch.FileName = ""
        JnFileNameBatch.Filter = My.Resources.String410
        JnFileNameBatch.RestoreDirectory = True
        JnFileNameBatch.Title = My.Resources.String646
        Dim iaction As DialogResult = JnFileNameBatch.ShowDialog()
        Dim strBatchName = JnFileNameBatch.FileName
        My.Application.DoEvents()
        If strBatchName <> "" Then
            JnStringCheckBatchFileName.Text = strBatchName
        End If
    End Sub

    Private Sub JnButtonTestPostQuery_Click(sender As Object, e As EventArgs)
        ' The post-batch query runs only after the user confirms. Answering No shows a message and
        ' runs nothing.
        If ShowQuestion(My.Resources.String411) = DialogResult.No Then
            MessageBox.Show(My.Resources.String409)
            Exit Sub
        End If
        ' The test and paste buttons are disabled while the query runs and are enabled again after
        ' its result is shown.
        JnButtonTestPostQuery.Text = My.Resources.String412
        JnButtonTestTriggerQuery.Enabled = False
        ButtonPasteSQLConnection1.Enabled = False
        ButtonPasteODBCConnection1.Enabled = False
        JnButtonTestPostQuery.Enabled = False
        ButtonPasteSQLConnection2.Enabled = False
        ButtonPasteODBCConnection2.Enabled = False
        MessageBox.Show(FormatQueryResult(GetSQLQueryResult(JnStringInputPostBatch.Text.ToString, "")).ToString)
        JnButtonTestPostQuery.Text = My.Resources.String413
        JnButtonTestTriggerQuery.Enabled = True
        ButtonPasteSQLConnection1.Enabled = True
        ButtonPasteODBCConnection1.Enabled = True
        JnButtonTestPostQuery.Enabled = True
        ButtonPasteSQLConnection2.Enabled = True
        ButtonPasteODBCConnection2.Enabled = True

    End Sub
    Private Sub JnButtonTestTriggerQuery_Click(sender As Object, e As EventArgs)
        JnButtonTestTriggerQuery.Text = My.Resources.String412
        JnButtonTestTriggerQuery.Enabled = False
        ButtonPasteSQLConnection1.Enabled = False
        ButtonPasteODBCConnection1.Enabled = False
        JnButtonTestPostQuery.Enabled = False
        ButtonPasteSQLConnection2.Enabled = False
        ButtonPasteODBCConnection2.Enabled = False
        MessageBox.Show((My.Resources.String414 & GetSQLQueryResult(JnStringCheckTriggerBatch.Text.ToString, "") & My.Resources.String415).ToString)
        JnButtonTestTriggerQuery.Text = My.Resources.String416
        JnButtonTestTriggerQuery.Enabled = True
        ButtonPasteSQLConnection1.Enabled = True
        ButtonPasteODBCConnection1.Enabled = True
        JnButtonTestPostQuery.Enabled = True
        ButtonPasteSQLConnection2.Enabled = True
        ButtonPasteODBCConnection2.Enabled = True
    End Sub

    ''' <summary>
    ''' These buttons replace the whole text of one query box: 1 is the trigger query, 2 the
    ''' post-batch query and 3 the pre-batch query.
    ''' </summary>
    Private Sub ButtonPasteSQLConnection1_Click(sender As Object, e As EventArgs)
        JnStringCheckTriggerBatch.Text = ConnectionStrings.GetAdoSQLServerConnectionChilkatCleanString
    End Sub
    Private Sub ButtonPasteODBCConnection1_Click(sender As Object, e As EventArgs)
        JnStringCheckTriggerBatch.Text = ConnectionStrings.GetOdbcSQLServerConnectionChilkatCleanString
    End Sub
    Private Sub ButtonPasteSQLConnection2_Click(sender As Object, e As EventArgs)
        JnStringInputPostBatch.Text = ConnectionStrings.GetAdoSQLServerConnectionChilkatCleanString
    End Sub
    Private Sub ButtonPasteODBCConnection2_Click(sender As Object, e As EventArgs)
        JnStringInputPostBatch.Text = ConnectionStrings.GetOdbcSQLServerConnectionChilkatCleanString
    End Sub
    Private Sub ButtonPasteSQLConnection3_Click(sender As Object, e As EventArgs)
        JnStringInputPreBatch.Text = ConnectionStrings.GetAdoSQLServerConnectionChilkatCleanString
    End Sub
    Private Sub ButtonPasteODBCConnection3_Click(sender As Object, e As EventArgs)
        JnStringInputPreBatch.Text = ConnectionStrings.GetOdbcSQLServerConnectionChilkatCleanString
    End Sub
End Class
