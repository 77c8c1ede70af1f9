' Lets the user try out the pre-batch and post-batch SQL queries typed into the form. Each query
' opens a connection from its own connection, database, server, credential and Windows-auth
' fields, then reads the first column of every row into one shared StringBuilder. The button
' handler runs the pre-batch query first and then the post-batch query. A checkbox handler shows
' or hides the start-time picker and its label.
Imports System.Data.SqlClient
Imports System.Text
Imports DevComponents.DotNetBar.Controls
Imports jasoncsharptools
Imports Newtonsoft.Json
Partial Public Class frmEventsEditorSQL
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub JnButtonTestPreBatchQuery_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Testing is refused outright in silent batch mode, before any validation or connection
        ' work.
        If Globals.Param_SILENT_RUN_MODE = True Then
            Msgbox("Cannot test when in silent batch")
            Exit Sub
        End If

        Dim Master_SqlConnection As SqlClient.SqlConnection
        Dim Master_SqlCommand As SqlClient.SqlCommand



        ' Every pre-batch and post-batch field goes through Validation, even though each query
        ' only uses its own group of fields.
        Validation("JnTextBoxPreBatchQuery", JnTextBoxPreBatchQuery, ReportApplicationName)
        Validation("JnTextBoxPreBatchDatabaseName", JnTextBoxPreBatchDatabaseName, ReportApplicationName)
        Validation("JnTextBoxPreBatchConnection", JnTextBoxPreBatchConnection, ReportApplicationName)
        Validation("JnTextBoxPreBatchServerName", JnTextBoxPreBatchServerName, ReportApplicationName)
        Validation("JnTextBoxPreBatchInstance", JnTextBoxPreBatchInstance, ReportApplicationName)
        Validation("JnTextBoxPreBatchUid", JnTextBoxPreBatchUid, ReportApplicationName)
        Validation("JnTextBoxPreBatchPwd", JnTextBoxPreBatchPwd, ReportApplicationName)
        Validation("JnCheckboxPreBatchWindowsAuth", JnCheckboxPreBatchWindowsAuth, ReportApplicationName)
        Validation("JnTextBoxPostBatchQuery", JnTextBoxPostBatchQuery, ReportApplicationName)
        Validation("JnTextBoxPostBatchDatabaseName", JnTextBoxPostBatchDatabaseName, ReportApplicationName)
        Validation("JnTextBoxPostBatchConnection", JnTextBoxPostBatchConnection, ReportApplicationName)
        Validation("JnTextBoxPostBatchServerName", JnTextBoxPostBatchServerName, ReportApplicationName)
        Validation("JnTextBoxPostBatchInstance", JnTextBoxPostBatchInstance, ReportApplicationName)
        Validation("JnTextBoxPostBatchUid", JnTextBoxPostBatchUid, ReportApplicationName)
        Validation("JnTextBoxPostBatchPwd", JnTextBoxPostBatchPwd, ReportApplicationName)
        Validation("JnCheckboxPostBatchWindowsAuth", JnCheckboxPostBatchWindowsAuth, ReportApplicationName)

        Dim dr As System.Data.SqlClient.SqlDataReader

        Dim S As New System.Text.StringBuilder()

        Dim mes As String = ""

        ' The helper reports connection problems through mes rather than by throwing; any
        ' non-empty text stops the test before a command is built.
        Master_SqlConnection = jasoncsharptools.jnSqlHelper.JnSqlConnection(JnTextBoxPreBatchConnection.Text, JnTextBoxPreBatchDatabaseName.Text, JnTextBoxPreBatchServerName.Text, JnTextBoxPreBatchUid.Text, JnTextBoxPreBatchPwd.Text, JnCheckboxPreBatchWindowsAuth.Checked, mes)
        If mes <> "" Then
            Msgbox(mes)
            Exit Sub
        End If
        Master_SqlCommand = jasoncsharptools.jnSqlHelper.JnSQLCommand(Master_SqlConnection, JnTextBoxPreBatchQuery.Text)
        ' The Finally block has no Catch, so a query error still propagates, but only after the
        ' command is disposed and the connection closed.
        Try
            dr = Master_SqlCommand.ExecuteReader
            While dr.Read
                ' A row whose first column fails to append is skipped silently, and reading
                ' continues with the next row.
                Try
                    S.AppendLine(dr.GetValue(0))
                Catch
                End Try

            End While
            dr.Close()
        Finally
            If dr IsNot Nothing Then dr.Close()
            Master_SqlCommand.Dispose()
            Master_SqlConnection.Close()
        End Try

        ' Shows one line per row read by the pre-batch query.
        Msgbox(S.ToString)


        ' The same connection, command, reader and builder variables are reused, so post-batch
        ' rows are appended after the pre-batch rows already in S.
        Master_SqlConnection = jasoncsharptools.jnSqlHelper.JnSqlConnection(JnTextBoxPostBatchConnection.Text, JnTextBoxPostBatchDatabaseName.Text, JnTextBoxPostBatchServerName.Text, JnTextBoxPostBatchUid.Text, JnTextBoxPostBatchPwd.Text, JnCheckboxPostBatchWindowsAuth.Checked, mes)
        If mes <> "" Then
            Msgbox(mes)
            Exit Sub
        End If
        Master_SqlCommand = jasoncsharptools.jnSqlHelper.JnSQLCommand(Master_SqlConnection, JnTextBoxPostBatchQuery.Text)
        Try
            dr = Master_SqlCommand.ExecuteReader
            While dr.Read
                Try
                    S.AppendLine(dr.GetValue(0))
                Catch
                End Try
            End While
            dr.Close()
        Finally
            If dr IsNot Nothing Then dr.Close()
            Master_SqlCommand.Dispose()
            Master_SqlConnection.Close()
        End Try

    End Sub


    ''' <summary>
    ''' Checking the box reveals LabelX1 and the start-time picker, and unchecking hides them both.
    ''' </summary>
    Private Sub CheckBoxCanONLYRunBetween_CheckedChanged(sender As Object, e As EventArgs)
        If CheckBoxCanONLYRunBetween.Checked = True Then
            LabelX1.Visible = True
            DateTimePickerONLYRunBetweenTimeFrom.Visible = True
        Else
            LabelX1.Visible = False
            DateTimePickerONLYRunBetweenTimeFrom.Visible = False
        End If
    End Sub

End Class
