' Sets up a scheduler form's batch filter, its Enter-key search triggers and the creation of a new
' scheduled task. The batch checkbox reloads four task radio buttons from stored settings, sets or
' clears the row filter on jnDataView, then rebuilds the task list from gSchedulerTempTasksTable.
' The New button adds a row through jnDataView, fills it with default values and commits it. It
' then rebuilds the task list, clears the batch filter and writes the grid's whole backing table
' to XMLGlobalSchedulerDataFile. While the file cannot be written, it asks the user whether to
' retry. bAddingNewRecord stays True while the new row is being filled and is cleared once the
' filter is reset.
Imports System.Xml
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Globalization
Imports System.Threading

Partial Public Class frmScheduler
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub CheckBoxCurrentBatchOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Both branches restore the same radio-button states from the "Settings" section, each
        ' defaulting to 0 (False) when nothing is stored; only the row filter differs.
        If CheckBoxCurrentBatchOnly.Checked Then
            RadioButtonTaskName.Checked = CBool(GetSetting(AppTitle, "Settings", "TaskName", 0))
            RadioButtonTaskDaily.Checked = CBool(GetSetting(AppTitle, "Settings", "TaskDaily", 0))
            RadioButtonTaskBehaviour.Checked = CBool(GetSetting(AppTitle, "Settings", "TaskBehaviour", 0))
            RadioButtonTaskWeekday.Checked = CBool(GetSetting(AppTitle, "Settings", "TaskWeekday", 0))

            ' The Like pattern matches PARMS text that contains the literal
            ' "BATCH={currentbatch}", braces included, because the string is not interpolated.
            jnDataView.RowFilter = "PARMS Like '%BATCH={currentbatch}%'"

        Else
            RadioButtonTaskName.Checked = CBool(GetSetting(AppTitle, "Settings", "TaskName", 0))
            RadioButtonTaskDaily.Checked = CBool(GetSetting(AppTitle, "Settings", "TaskDaily", 0))
            RadioButtonTaskBehaviour.Checked = CBool(GetSetting(AppTitle, "Settings", "TaskBehaviour", 0))
            RadioButtonTaskWeekday.Checked = CBool(GetSetting(AppTitle, "Settings", "TaskWeekday", 0))
            ' An empty RowFilter shows every row of the view.
            jnDataView.RowFilter = ""
        End If
        ' Runs in both branches, after the row filter has been set.
        populateTaskListWithHourlyDailyWeeklyTempTasks(gSchedulerTempTasksTable)
    End Sub

    Private Sub CheckBoxCurrentBatchOnly_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub


    Private Sub RadioButtonSearchBatchName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Enter in any of the three search controls runs setFilter; other keys are left to normal
        ' handling.
        If Asc(e.KeyChar) = System.Windows.Forms.Keys.Enter Then
            setFilter(Me, e)
        End If
    End Sub

    Private Sub RadioButtonSearchDescription_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        If Asc(e.KeyChar) = System.Windows.Forms.Keys.Enter Then
            setFilter(Me, e)
        End If
    End Sub
    Private Sub RadioButtonSearchTaskID_KeyPress(sender As Object, e As KeyPressEventArgs)
        If Asc(e.KeyChar) = System.Windows.Forms.Keys.Enter Then
            setFilter(Me, e)
        End If
    End Sub

    Private Sub JnButtonNew_Click(sender As Object, e As EventArgs)
        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            bAddingNewRecord = True

            Dim jnDataRowView As DataRowView = jnDataView.AddNew()

            Dim jnDataTable As DataTable

            'set default values on new record 
            Dim jnTaskID As Guid = Guid.NewGuid()
            ' A fresh GUID string gives each new TaskID a distinct value.
            Dim taskID As String = jnTaskID.ToString()
            jnDataRowView.Item("TaskID") = taskID
            jnDataRowView.Item("RecordStatus") = 0
            jnDataRowView.Item("RecordType") = "SINGLE"

            jnDataRowView.Item("TaskBehaviour") = "SINGLE"
            jnDataRowView.Item("TaskDaily") = ""
            ' DayOfWeek runs from Sunday = 0 to Saturday = 6, so adding 1 stores 1 to 7; for
            ' example, Wednesday (3) is stored as 4.
            jnDataRowView.Item("TaskWeekday") = CInt(DateTime.Now.DayOfWeek + 1)

            jnDataRowView.Item("ClientDescription") = "jnClient"
            jnDataRowView.Item("ReportDescription") = "Report"

            jnDataRowView.Item("TaskName") = "jnTaskName"
            jnDataRowView.Item("PerformanceFile") = ""

            ' Date.Today is turned into a string and parsed back under the current culture, which
            ' yields today's date at midnight.
            jnDataRowView.Item("DateTimeLogin") = Date.Parse(Date.Today, System.Globalization.CultureInfo.CurrentCulture, Globalization.DateTimeStyles.NoCurrentDateDefault)
            jnDataRowView.Item("TaskFileName") = "test.RPT"
            jnDataRowView.Item("PM") = "PM"

            jnDataRowView.Item("TaskDateEntered") = Date.Parse(Date.Today, System.Globalization.CultureInfo.CurrentCulture, Globalization.DateTimeStyles.NoCurrentDateDefault)

            Dim spanPeriod As TimeSpan
            Try
                ' Midnight today minus the current time is zero or negative; at 14:30, for
                ' example, the span is -14:30:00 and is stored as "-14:30:00".
                spanPeriod = Date.Today - Date.Now
                jnDataRowView.Item("TaskHoursPeriod") = spanPeriod.ToString
            Catch ex As Exception
                logError.logErrorToFile(ex)
                jnDataRowView.Item("TaskHoursPeriod") = spanPeriod.ToString
            End Try

            jnDataRowView.Item("TaskEmailTo") = "alerts@sample.example"

            jnDataRowView.Item("ClientDatabaseServer") = "dbserver.example"
            jnDataRowView.Item("ClientDatabaseName") = "ClientDb"
            jnDataRowView.Item("ClientDatabaseUserName") = "dbuser"
            jnDataRowView.Item("ClientDatabasePassword") = "<DB_PASSWORD>"

            jnDataRowView.Item("SaveSchedulerID") = "admin"
            jnDataRowView.Item("SaveSchedulerPW") = "<SCHEDULER_PASSWORD>"
            ' The report folder is ReportPath followed by \RDLs\admin.
            Dim currentPath As String = ReportPath & "\RDLs\admin"
            jnDataRowView.Item("FullPathToReport") = currentPath

            Try
                ' UserName takes the saved scheduler ID when one is set and falls back to the
                ' current Windows account name, including when reading the setting throws.
                If GlobalSet.gSaveSchedulerID <> "" Then
                    jnDataRowView("UserName") = CStr(GlobalSet.gSaveSchedulerID)
                Else
                    jnDataRowView("UserName") = System.Security.Principal.WindowsIdentity.GetCurrent.Name
                End If
            Catch ex As Exception
                logError.logErrorToFile(ex)
                jnDataRowView("UserName") = System.Security.Principal.WindowsIdentity.GetCurrent.Name
            End Try

            ' Credentials are applied only when a scheduler password is stored.
            If GlobalSet.gSaveSchedulerPW <> "" Then SetTaskCredentials(CStr(GlobalSet.gSaveSchedulerID), GlobalSet.gSaveSchedulerPW)

            ' EndEdit commits the new row to the underlying table, so the save below includes it.
            jnDataRowView.EndEdit()


            Dim jnSchedulerTempTasksTable = populateTaskListWithHourlyDailyWeeklyTempTasks(gSchedulerTempTasksTable)

            ' Clearing the checkbox and the filter lets the new row show, since its PARMS is not
            ' set here.
            Me.CheckBoxCurrentBatchOnly.CheckState = CheckState.Unchecked
            jnDataView.RowFilter = ""

            bAddingNewRecord = False


            ' Saves the table behind the grid's DataView, so rows hidden by a filter are written
            ' as well.
            jnDataTable = DirectCast(Me.DataGridViewScheduledTasks1.DataSource(), DataView).Table

            ' The loop ends only after a successful write, or when the user picks Cancel after an
            ' IOException.
            Do
                Try
                    Using writer As New XmlTextWriter(XMLGlobalSchedulerDataFile, System.Text.Encoding.UTF8)

                        ' The DataSetName becomes the root element name in the written XML.
                        jnDataTable.DataSet.DataSetName = "DocumentElement"


                        ' Some atributtes to format the output.
                        writer.Formatting = Formatting.Indented
                        writer.WriteProcessingInstruction("xml", "version='1.0' encoding='UTF-8'")


                        ' Writting attributes as elements
                        jnDataTable.WriteXml(writer, System.Data.XmlWriteMode.WriteSchema, True)
                    End Using
                    Exit Do
                Catch ex As System.IO.IOException
                    ' Choosing Retry returns True and repeats the write. Choosing Cancel restores
                    ' the cursor and leaves the sub, with the new row already in the table.
                    Dim result As Boolean = MessageBox.Show("The file '" & XMLGlobalSchedulerDataFile & "' is being used by another process." & vbNewLine & vbNewLine & _
                    " Detail: " + ex.Message, "Permission denied", MessageBoxButtons.RetryCancel, MessageBoxIcon.Error) = DialogResult.Retry
                    Application.DoEvents()

                    WriteDebug("Failed to save settings for " & jnDataTable.Rows.Count & " scheduled tasks")

                    If result = False Then
                        Me.Cursor = System.Windows.Forms.Cursors.Default
                        Exit Sub
                    End If

                End Try
            Loop

            Dim gridResult As DialogResult
            gridResult = MessageBox.Show("Grid successfully saved!", "Saving grid", MessageBoxButtons.OK)


            Me.Cursor = System.Windows.Forms.Cursors.Default

        Catch ex As System.Exception
            ' Any other failure is logged and shown to the user, and the cursor is reset.
            logError.logErrorToFile(ex)
            MessageBox.Show(ex.Message)
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

End Class
