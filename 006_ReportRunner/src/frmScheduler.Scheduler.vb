' The scheduler window's list of schedules and the members its code calls: the schedule table (GlobalSchedule.xml in
' the settings folder) shown in the grid and the schedule chooser with each task's next run time, new / edit / delete,
' the Save button's SaveSchedule, LockEditing, ReloadSchedule and Log; the modules, settings and helpers the window's
' code reads (clsMain, clsMisc, sModForms, JnModuleTaskSchedulerAnalyze, jnModuleTaskSchedulerOpen). A schedule's task
' is the Task Scheduler task jnTaskNamePrefix & its task name.
Imports System.IO
Imports Microsoft.Win32.TaskScheduler

Partial Public Class frmScheduler

    ' The columns of the schedule table. The batch file is the column CreateScheduledTask reads the task's
    ' argument from.
    Private ReadOnly Property columnTaskName As String
        Get
            Return "TaskName"
        End Get
    End Property
    Private ReadOnly Property columnTaskTitle As String
        Get
            Return "TaskTitle"
        End Get
    End Property
    Private ReadOnly Property columnDescription As String
        Get
            Return "Description"
        End Get
    End Property
    Private ReadOnly Property columnBatchFileName As String
        Get
            Return Singletons.StringResources.GetString(361641)
        End Get
    End Property
    Private ReadOnly Property columnNextRunTime As String
        Get
            Return "NextRunTime"
        End Get
    End Property

    ' Above this many run times the calendar's wait window shows its limit warning.
    Private Const jnLimitTaskScheduleShow As Integer = 200

    Friend Property PerformanceMode As Boolean

    Private Sub jnSchedulerWindow_Load(sender As Object, e As EventArgs) Handles Me.Load
        jnLoadScheduleTable()
        LockEditing(True)
    End Sub

    ''' <summary>Reads the schedule table, fills in each task's next run time and shows the table.</summary>
    Friend Sub jnLoadScheduleTable()
        Dim ds As New DataSet("GlobalSchedule")
        XMLGlobalSchedulerDataTable = ds.Tables.Add("Schedule")
        For Each strColumn As String In New String() {columnTaskName, columnTaskTitle, columnDescription, columnBatchFileName, columnNextRunTime}
            XMLGlobalSchedulerDataTable.Columns.Add(strColumn, GetType(String))
        Next
        If File.Exists(XMLGlobalSchedulerDataFile) Then ds.ReadXml(XMLGlobalSchedulerDataFile)
        jnRefreshNextRunTimes()
        jnDataView = New DataView(XMLGlobalSchedulerDataTable)
        Me.TextBoxTaskID.DataBindings.Clear()
        Me.TextBoxDescription.DataBindings.Clear()
        Me.TextBoxBatchFile.DataBindings.Clear()
        Me.BindingSourceGlobalScheduler.DataSource = jnDataView
        Me.DataGridViewScheduler.DataSource = Me.BindingSourceGlobalScheduler
        Me.ComboBoxFilterTasks.DataSource = Me.BindingSourceGlobalScheduler
        Me.ComboBoxFilterTasks.DisplayMember = columnTaskName
        Me.TextBoxTaskID.DataBindings.Add("Text", Me.BindingSourceGlobalScheduler, columnTaskName)
        Me.TextBoxDescription.DataBindings.Add("Text", Me.BindingSourceGlobalScheduler, columnDescription)
        Me.TextBoxBatchFile.DataBindings.Add("Text", Me.BindingSourceGlobalScheduler, columnBatchFileName)
        If Me.DataGridViewScheduler.Columns.Contains(columnBatchFileName) Then Me.DataGridViewScheduler.Columns(columnBatchFileName).HeaderText = "Batch file"
    End Sub

    ''' <summary>Each schedule's next run time, from its task ("" when the task is missing or will not run).</summary>
    Private Sub jnRefreshNextRunTimes()
        Using ts As New TaskService()
            For Each row As DataRow In XMLGlobalSchedulerDataTable.Rows
                Dim oTask As Task = ts.GetTask(jnTaskNamePrefix & Trim(CStr(If(IsDBNull(row(columnTaskName)), "", row(columnTaskName)))))
                If oTask Is Nothing OrElse oTask.NextRunTime = DateTime.MinValue Then
                    row(columnNextRunTime) = ""
                Else
                    row(columnNextRunTime) = oTask.NextRunTime.ToString("g")
                End If
            Next
        End Using
        XMLGlobalSchedulerDataTable.AcceptChanges()
    End Sub

    ''' <summary>Writes the schedule table to its file.</summary>
    Friend Sub jnSaveScheduleTable()
        Me.BindingSourceGlobalScheduler.EndEdit()
        Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(XMLGlobalSchedulerDataFile)))
        XMLGlobalSchedulerDataTable.DataSet.WriteXml(XMLGlobalSchedulerDataFile, XmlWriteMode.WriteSchema)
    End Sub

    ''' <summary>Registers the chosen schedule's task and keeps the schedule.</summary>
    Private Function SaveSchedule() As Boolean
        Me.BindingSourceGlobalScheduler.EndEdit()
        If Not CreateScheduledTask() Then Return False
        jnSaveScheduleTable()
        jnRefreshNextRunTimes()
        Return True
    End Function

    ''' <summary>Locks (True) or unlocks the chosen schedule's settings.</summary>
    Private Sub LockEditing(ByVal bLock As Boolean)
        Me.GroupPanelSettings.Enabled = Not bLock
        Me.DataGridViewScheduler.Enabled = bLock
        Me.ComboBoxFilterTasks.Enabled = bLock
    End Sub

    ''' <summary>Drops the unsaved changes and reads the schedules again.</summary>
    Private Sub ReloadSchedule()
        Me.BindingSourceGlobalScheduler.CancelEdit()
        jnLoadScheduleTable()
    End Sub

    Private Function Log(ByVal strMessage As String) As Boolean
        Return WriteLog(strMessage)
    End Function

    ''' <summary>A new schedule for the batch open in the Batch window (else one chosen here).</summary>
    Private Sub JnButtonNew_Click(sender As Object, e As EventArgs) Handles JnButtonNew.Click
        Dim strBatchFile As String = ""
        For Each frm As Form In Application.OpenForms
            If TypeOf frm Is frmMAINBatch Then strBatchFile = Trim(CType(frm, frmMAINBatch).TextBoxXBatchFile.Text)
        Next
        If strBatchFile = "" Then
            Using dlg As New OpenFileDialog()
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                strBatchFile = dlg.FileName
            End Using
        End If
        Dim strName As String = Path.GetFileNameWithoutExtension(strBatchFile)
        Dim intNumber As Integer = 1
        Do While XMLGlobalSchedulerDataTable.Select(columnTaskName & " = '" & strName.Replace("'", "''") & "'").Length > 0
            intNumber += 1
            strName = Path.GetFileNameWithoutExtension(strBatchFile) & " " & intNumber
        Loop
        Dim row As DataRow = XMLGlobalSchedulerDataTable.NewRow()
        row(columnTaskName) = strName
        row(columnTaskTitle) = strName
        row(columnDescription) = ""
        row(columnBatchFileName) = strBatchFile
        row(columnNextRunTime) = ""
        XMLGlobalSchedulerDataTable.Rows.Add(row)
        Me.BindingSourceGlobalScheduler.Position = Me.BindingSourceGlobalScheduler.Count - 1
        LockEditing(False)
        Me.TextBoxTaskID.Focus()
    End Sub

    Private Sub JnButtonEdit_Click(sender As Object, e As EventArgs) Handles JnButtonEdit.Click
        If Me.BindingSourceGlobalScheduler.Count > 0 Then LockEditing(False)
    End Sub

    ''' <summary>Deletes the chosen schedule and its task.</summary>
    Private Sub JnButtonDelete_Click(sender As Object, e As EventArgs) Handles JnButtonDelete.Click
        If Me.BindingSourceGlobalScheduler.Count = 0 Then Exit Sub
        Dim rowView As DataRowView = CType(Me.BindingSourceGlobalScheduler.Current, DataRowView)
        Dim strTaskName As String = Trim(CStr(rowView(columnTaskName)))
        If MsgBox("Delete the schedule '" & strTaskName & "' and its task?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) <> MsgBoxResult.Yes Then Exit Sub
        jnDeleteScheduledTask(strTaskName)
        LockEditing(True)
    End Sub

    ''' <summary>Deletes a scheduled run as the list shows it: its task (a missing task is no error) and its row of the
    ''' schedule table, which is kept.</summary>
    Friend Sub jnDeleteScheduledTask(ByVal strTaskName As String)
        Using ts As New TaskService()
            ts.RootFolder.DeleteTask(jnTaskNamePrefix & strTaskName, False)
        End Using
        For Each row As DataRow In XMLGlobalSchedulerDataTable.Select()
            If Trim(CStr(If(IsDBNull(row(columnTaskName)), "", row(columnTaskName)))) = strTaskName Then row.Delete()
        Next
        jnSaveScheduleTable()
    End Sub

    Private Sub JnButtonClose_Click(sender As Object, e As EventArgs) Handles JnButtonClose.Click
        Me.Close()
    End Sub

    Private Sub JnButtonShowTasks_Click(sender As Object, e As EventArgs) Handles JnButtonShowTasks.Click
        jnTaskScheduler.OpenTaskScheduler()
    End Sub

    Private Sub JnButtonShowTaskCalendar1Year_Click(sender As Object, e As EventArgs) Handles JnButtonShowTaskCalendar1Year.Click, ButtonItemOneYear.Click
        ShowTaskCalendar(365)
    End Sub

    Private Sub ButtonItemTwoYears_Click(sender As Object, e As EventArgs) Handles ButtonItemTwoYears.Click
        ShowTaskCalendar(730)
    End Sub

    Private Sub ButtonAllDays_Click(sender As Object, e As EventArgs) Handles ButtonAllDays.Click
        For Each chk As CheckBox In New CheckBox() {CheckBoxSunday, CheckBoxMonday, CheckBoxTuesday, CheckBoxWednesday, CheckBoxThursday, CheckBoxFriday, CheckBoxSaturday}
            chk.Checked = True
        Next
    End Sub

    Private Sub ButtonAllMonths_Click(sender As Object, e As EventArgs) Handles ButtonAllMonths.Click
        For Each chk As CheckBox In New CheckBox() {CheckBoxJanuary, CheckBoxFebruary, CheckBoxMarch, CheckBoxApril, CheckBoxMay, CheckBoxJune, CheckBoxJuly, CheckBoxAugust, CheckBoxSeptember, CheckBoxOctober, CheckBoxNovember, CheckBoxDecember}
            chk.Checked = True
        Next
    End Sub

    ''' <summary>Schedules whose batch file is missing: listed, and unless only analysing, deleted with their tasks.</summary>
    Friend Function jnRepairSchedulesWithMissingBatchFiles(ByVal bAnalysisOnly As Boolean) As String
        Dim strLog As String = If(bAnalysisOnly, "Schedules whose batch file is missing:", "Schedules deleted because their batch file is missing:")
        For Each row As DataRow In XMLGlobalSchedulerDataTable.Select()
            Dim strBatchFile As String = Trim(CStr(If(IsDBNull(row(columnBatchFileName)), "", row(columnBatchFileName))))
            If Not File.Exists(strBatchFile) Then
                strLog &= vbNewLine & CStr(row(columnTaskName)) & ": " & strBatchFile
                If Not bAnalysisOnly Then jnDeleteScheduledTask(Trim(CStr(row(columnTaskName))))
            End If
        Next
        WriteLog(strLog)
        Return strLog
    End Function

    ''' <summary>This program's tasks that no schedule has: listed, and unless only analysing, deleted.</summary>
    Friend Function jnRepairTasksWithoutSchedule(ByVal bAnalysisOnly As Boolean) As String
        Dim strLog As String = If(bAnalysisOnly, "Tasks without a schedule:", "Tasks deleted because they have no schedule:")
        Dim names As New List(Of String)
        For Each row As DataRow In XMLGlobalSchedulerDataTable.Select()
            names.Add(jnTaskNamePrefix & Trim(CStr(row(columnTaskName))))
        Next
        Dim extra As New List(Of String)
        Using ts As New TaskService()
            For Each oTask As Task In ts.RootFolder.Tasks
                If oTask.Name.StartsWith(jnTaskNamePrefix) AndAlso Not names.Contains(oTask.Name) Then extra.Add(oTask.Name)
            Next
            For Each strName As String In extra
                strLog &= vbNewLine & strName
                If Not bAnalysisOnly Then ts.RootFolder.DeleteTask(strName, False)
            Next
        End Using
        WriteLog(strLog)
        Return strLog
    End Function

    ' --- the helpers the window's handlers call (frmScheduler.TaskCalendar.vb) ---

    ''' <summary>Dims the window while a dialog is open over it; with no opacity given, shows it fully again.</summary>
    Private Sub jnUIImportantOpacity(ByVal frm As Form, Optional ByVal dblOpacity As Double = 1.0)
        frm.Opacity = dblOpacity
    End Sub

    Private Sub jnUIFocusAfterClicking(ByVal ctl As Control)
        If ctl IsNot Nothing Then ctl.Focus()
    End Sub

    ''' <summary>No scheduler video ships with the program: says so.</summary>
    Private Sub DisplayVideo(ByVal strTopic As String, ByVal bShowMessage As Boolean)
        If bShowMessage Then MsgBox("No video is available for '" & strTopic & "'.", MsgBoxStyle.Information)
    End Sub

    ''' <summary>Tells whether the batch file of the chosen schedule lies on a network path the task can reach.</summary>
    Private Sub jnCheckServer()
        Dim strBatchFile As String = Trim(Me.TextBoxBatchFile.Text)
        If strBatchFile.StartsWith("\\") OrElse strBatchFile.StartsWith("//") Then
            MsgBox("The batch file is on the network path '" & strBatchFile & "'. The task's user must be able to reach it when the task runs.", MsgBoxStyle.Information)
        Else
            MsgBox("The batch file is not on a network path.", MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>The intPosition-th (from 1) of the fields of strText split at strDelimiter; "" past the last.</summary>
    Private Function GetDelimitedValue(ByVal strText As String, ByVal intPosition As Integer, ByVal strDelimiter As String) As String
        Dim parts As String() = Split(strText, strDelimiter)
        If intPosition < 1 OrElse intPosition > parts.Length Then Return ""
        Return parts(intPosition - 1)
    End Function

    Private Function jnApplicationPath() As String
        Return Application.ExecutablePath
    End Function

    Private Sub jnReturnErrorExit(ByVal strMessage As String)
        ShowError(strMessage)
    End Sub

    ''' <summary>The file name of a path (UNC or local).</summary>
    Private Function jnRetrieveFilenameFromUNC(ByVal strPath As String) As String
        If strPath = "" Then Return ""
        Return Path.GetFileName(strPath.Replace("/"c, "\"c).Split("\"c).Last())
    End Function

End Class

''' <summary>The scheduler window's stored settings (the "Settings" section under the program's name).</summary>
Friend NotInheritable Class clsMain
    Friend Shared Function GetSetting(ByVal strName As String) As String
        Return Interaction.GetSetting(gstrAppName, "Settings", strName, "0")
    End Function
End Class

Friend NotInheritable Class clsMisc
    Friend Enum OSINFO
        VERSION
    End Enum

    ''' <summary>The file in the folder.</summary>
    Friend Shared Function ReturnSafeFileName(ByVal strFolder As String, ByVal strFile As String) As String
        Return Path.Combine(If(strFolder, ""), strFile)
    End Function

    Friend Shared Function GetOperatingSystemInfo(ByVal info As OSINFO) As String
        Return Environment.OSVersion.Version.Major & "." & Environment.OSVersion.Version.Minor
    End Function
End Class

Friend Module sModForms
    ''' <summary>Asks whether the unsaved changes may go.</summary>
    Friend Function DisplayDirty(ByVal strMessage As String) As MsgBoxResult
        Return MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Question)
    End Function
End Module

Friend Module jnModuleTaskSchedulerOpen
    Friend Sub ButtonItemOpenTS_Click(ByVal frm As Form, ByVal sender As Object, ByVal e As EventArgs)
        jnTaskScheduler.OpenTaskScheduler()
    End Sub
End Module

''' <summary>The repair of the schedule list against the Task Scheduler (the window's menu items): it shows what it found.</summary>
Friend Module JnModuleTaskSchedulerAnalyze
    Friend Function AnalyzeMissingAndExtraTasks(ByVal frm As frmScheduler, Optional ByVal bAnalysisOnly As Boolean = False) As String
        Dim strLog As String = frm.jnRepairSchedulesWithMissingBatchFiles(bAnalysisOnly)
        MsgBox(strLog, MsgBoxStyle.Information)
        Return strLog
    End Function

    Friend Function WriteMissingAndExtraTasksToTaskSchedulerDB(ByVal frm As frmScheduler, Optional ByVal bAnalysisOnly As Boolean = False) As String
        Dim strLog As String = frm.jnRepairTasksWithoutSchedule(bAnalysisOnly)
        MsgBox(strLog, MsgBoxStyle.Information)
        Return strLog
    End Function
End Module
