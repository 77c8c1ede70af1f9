' Handles the button clicks of the SQL event-rule editor. The OK handler validates the entered
' rule, copies its fields into shared fields on frmEventsListSQL and closes the form. Other
' handlers let the user pick a batch file, run the trigger or post-batch query as a test and show
' the result, and paste a stored connection string into a query box. With Option Compare Text,
' string comparisons in this file ignore case.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DevComponents.DotNetBar

Partial Public Class frmEventsEditorSQL
    Inherits Office2007Form

    ''' <summary>
    ''' Validation runs in a fixed order: the time window (only when it is enabled), then the rule
    ''' name, then the batch template (only when the rule is switched on). The first failing check
    ''' shows a popup and exits before any field on frmEventsListSQL is written. A cancelled or
    ''' invalid form therefore leaves the previous values untouched.
    ''' </summary>
    Private Sub JnButtonOK_Click(sender As Object, e As EventArgs)
        If CheckBoxCanONLYRunBetween.CheckState = CheckState.Checked Then
            If Trim(TimeStart.Text) = "" Then
                Call ShowPopup(My.Resources.String402)
                Exit Sub
            End If
            If Trim(TimeEnd.Text) = "" Then
                Call ShowPopup(My.Resources.String405)
                Exit Sub
            End If
        End If

        If Trim(TextBoxRuleName.Text) = "" Then
            Call ShowPopup(My.Resources.String408)
            TextBoxRuleName.Focus()
            Exit Sub
        End If
        If SwitchButtonEnableDisable.Checked Then
            If Trim(TextBoxBatchTemplate.Text) = "" Then
                Call ShowPopup(My.Resources.String408)
                TextBoxBatchTemplate.Focus()
                Exit Sub
            End If
        End If
        strLastButton = ""
        ' Results go back through fields on frmEventsListSQL, not through a return value. The
        ' name, query and batch texts are trimmed before they are stored.
        frmEventsListSQL.strRuleName = Trim(TextBoxRuleName.Text.ToString)
        frmEventsListSQL.strTriggerBatchQuery = Trim(TextBoxTriggerBatchQuery.Text.ToString)
        frmEventsListSQL.strRunThisBatch = Trim(TextBoxBatchTemplate.Text.ToString)

        frmEventsListSQL.strPreBatchQuery = Trim(TextBoxPreBatchQuery.Text.ToString)
        frmEventsListSQL.strAfterBatchQuery = Trim(TextBoxPostBatchQuery.Text.ToString)

        ' The start and end times are stored untrimmed when the window is on. When it is off, both
        ' are set to empty, so an earlier window is not carried over.
        If CheckBoxCanONLYRunBetween.CheckState = CheckState.Checked Then
            frmEventsListSQL.strTimeStart = TimeStart.Text
            frmEventsListSQL.strTimeEnd = TimeEnd.Text
        Else
            frmEventsListSQL.strTimeStart = ""
            frmEventsListSQL.strTimeEnd = ""
        End If
        ' The switch state is stored as the literal text "Active" or "Inactive".
        If SwitchButtonEnableDisable.Checked Then
            frmEventsListSQL.strStatus = "Active"
        Else
            frmEventsListSQL.strStatus = "Inactive"
        End If

        ' The timestamp joins the short date and short time of the current culture with a
        ' separator taken from a resource string.
        frmEventsListSQL.strDateLastUpdated = Now.ToShortDateString & My.Resources.String417 & Now.ToShortTimeString

        Me.Close()

    End Sub
    Private Sub JnButtonBrowseBatchFileName_Click(sender As Object, e As EventArgs)
        OpenFileDialog1.InitialDirectory = gAppDataBatchesFolder
        ' FileName is cleared first, so a cancelled dialog returns an empty name and the template
        ' box keeps its old text.
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = My.Resources.String410
        OpenFileDialog1.RestoreDirectory = True
        OpenFileDialog1.Title = My.Resources.String646
        Dim iaction As DialogResult = OpenFileDialog1.ShowDialog()
        Dim strBatchName = OpenFileDialog1.FileName
        My.Application.DoEvents()
        If strBatchName <> "" Then
            TextBoxBatchTemplate.Text = strBatchName
        End If
    End Sub

    Private Sub JnButtonTestPostQuery_Click(sender As Object, e As EventArgs)
        ' The post-batch test asks for confirmation first. Answering No shows a message and runs
        ' nothing.
        If ShowQuestion(My.Resources.String411) = DialogResult.No Then
            MessageBox.Show(My.Resources.String409)
            Exit Sub
        End If
        JnButtonPostBatchQuery.Text = My.Resources.String412
        JnButtonTestTriggerQuery.Enabled = False
        ButtonPasteSQLConnection1.Enabled = False
        ButtonPasteODBCConnection1.Enabled = False
        ' The query buttons stay disabled while the query runs and the modal message box is open.
        ' They are re-enabled only after the user closes it.
        JnButtonPostBatchQuery.Enabled = False
        ButtonPasteSQLConnection2.Enabled = False
        ButtonPasteODBCConnection2.Enabled = False
        ' The post-batch result is passed through FormatQueryResult, while the trigger test below
        ' shows the raw result.
        MessageBox.Show(FormatQueryResult(GetSQLQueryResult(TextBoxPostBatchQuery.Text.ToString, "")).ToString)
        JnButtonPostBatchQuery.Text = My.Resources.String413
        JnButtonTestTriggerQuery.Enabled = True
        ButtonPasteSQLConnection1.Enabled = True
        ButtonPasteODBCConnection1.Enabled = True
        JnButtonPostBatchQuery.Enabled = True
        ButtonPasteSQLConnection2.Enabled = True
        ButtonPasteODBCConnection2.Enabled = True

    End Sub
    Private Sub JnButtonTestTriggerQuery_Click(sender As Object, e As EventArgs)
        ' The trigger test runs without asking for confirmation. It wraps the raw query result
        ' between two resource strings.
        JnButtonTestTriggerQuery.Text = My.Resources.String412
        JnButtonTestTriggerQuery.Enabled = False
        ButtonPasteSQLConnection1.Enabled = False
        ButtonPasteODBCConnection1.Enabled = False
        JnButtonPostBatchQuery.Enabled = False
        ButtonPasteSQLConnection2.Enabled = False
        ButtonPasteODBCConnection2.Enabled = False
        MessageBox.Show((My.Resources.String414 & GetSQLQueryResult(TextBoxTriggerBatchQuery.Text.ToString, "") & My.Resources.String415).ToString)
        JnButtonTestTriggerQuery.Text = My.Resources.String416
        JnButtonTestTriggerQuery.Enabled = True
        ButtonPasteSQLConnection1.Enabled = True
        ButtonPasteODBCConnection1.Enabled = True
        JnButtonPostBatchQuery.Enabled = True
        ButtonPasteSQLConnection2.Enabled = True
        ButtonPasteODBCConnection2.Enabled = True
    End Sub

    ''' <summary>
    ''' Each numbered pair fills one box: 1 fills the trigger query, 2 the post-batch query and 3
    ''' the pre-batch query. Each click replaces the box's whole text rather than inserting at the
    ''' cursor.
    ''' </summary>
    Private Sub ButtonPasteSQLConnection1_Click(sender As Object, e As EventArgs)
        TextBoxTriggerBatchQuery.Text = ConnectionStrings.GetAdoSQLServerConnectionChilkatCleanString
    End Sub
    Private Sub ButtonPasteODBCConnection1_Click(sender As Object, e As EventArgs)
        TextBoxTriggerBatchQuery.Text = ConnectionStrings.GetOdbcSQLServerConnectionChilkatCleanString
    End Sub
    Private Sub ButtonPasteSQLConnection2_Click(sender As Object, e As EventArgs)
        TextBoxPostBatchQuery.Text = ConnectionStrings.GetAdoSQLServerConnectionChilkatCleanString
    End Sub
    Private Sub ButtonPasteODBCConnection2_Click(sender As Object, e As EventArgs)
        TextBoxPostBatchQuery.Text = ConnectionStrings.GetOdbcSQLServerConnectionChilkatCleanString
    End Sub
    Private Sub ButtonPasteSQLConnection3_Click(sender As Object, e As EventArgs)
        TextBoxPreBatchQuery.Text = ConnectionStrings.GetAdoSQLServerConnectionChilkatCleanString
    End Sub
    Private Sub ButtonPasteODBCConnection3_Click(sender As Object, e As EventArgs)
        TextBoxPreBatchQuery.Text = ConnectionStrings.GetOdbcSQLServerConnectionChilkatCleanString
    End Sub
End Class
