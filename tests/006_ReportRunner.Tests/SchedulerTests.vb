Imports System.IO
Imports System.Reflection
Imports Microsoft.Win32.TaskScheduler
Imports Report_Runner
Imports System.Windows.Forms
Imports Xunit

' The scheduler window's jobs run through the program's own code, on the Task Scheduler stand-in kept in a folder of
' the test: a weekly task of a saved batch listed by the window with its next run time and deleted with its schedule,
' the repair of the list against the tasks, and the trigger tree of a chain of follow-up batches. The window's members
' are Friend or Private: they are reached by name.
Public Class SchedulerTests

    ''' <summary>
    ''' The program's assembly, found through one of its public types, so that its Friend and
    ''' Private types can be looked up by full name.
    ''' </summary>
    Private Shared ReadOnly Program As Assembly = GetType(jnClassKKLicensingManager2030).Assembly

    Private Shared Function Prefix() As String
        ' The window counts only tasks whose names begin with this value as its own, so the tests
        ' register tasks with it in front, and "SomeoneElsesTask" has no such start.
        Return CStr(Program.GetType("Report_Runner.ReportRunner").GetProperty("jnTaskNamePrefix", AnyMember).GetValue(Nothing))
    End Function

    Private Shared Function Run(ByVal target As Object, ByVal name As String, ParamArray args As Object()) As Object
        ' The method is found by name on the object's own type and called with the given
        ' arguments; a Sub gives back Nothing. GetMethod throws when overloads share the name.
        Return target.GetType().GetMethod(name, AnyMember).Invoke(target, args)
    End Function

    ''' <summary>A new store of tasks and a new settings folder, and the scheduler window on them.</summary>
    Private Shared Function NewWindow(ByRef folder As String) As Form
        ' The Guid in "N" form has no hyphens and is new for each call, so no two tests share a
        ' folder, a task store or saved schedules.
        folder = Path.Combine(Path.GetTempPath(), "scheduler-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        ' This is set before the window is made, so every TaskService opened later in the test, by
        ' the window or by the test itself, uses this test's Tasks folder.
        Environment.SetEnvironmentVariable(TaskService.StoreVariable, Path.Combine(folder, "Tasks"))
        Dim app As Object = Program.GetType("Report_Runner.My.MyProject").GetProperty("Application", AnyMember).GetValue(Nothing)
        ' The settings folder is set on the shared application object before the window exists, so
        ' the window is made with the test's folder.
        app.GetType().GetField("gAppSettingsFolder", AnyMember).SetValue(app, folder)
        ' Passing True lets Activator use the form's non-public constructor.
        Return CType(Activator.CreateInstance(Program.GetType("Report_Runner.frmScheduler"), True), Form)
    End Function

    ''' <summary>A weekly task on Mondays at 06:00 that runs the program on the batch.</summary>
    Private Shared Sub RegisterWeeklyTask(ByVal name As String, ByVal batchFile As String)
        Using ts As New TaskService()
            Dim td As TaskDefinition = ts.NewTask()
            ' With an interval of 1 the task runs every Monday. The time of day comes from the
            ' start boundary, so the next run the window shows falls on a Monday at 06:00.
            Dim trigger As New WeeklyTrigger(DaysOfTheWeek.Monday, 1)
            trigger.StartBoundary = Date.Today.AddHours(6)
            td.Triggers.Add(trigger)
            ' The batch path is the program's argument, and the batch's folder is the working
            ' directory.
            td.Actions.Add(New ExecAction("ReportRunner.exe", batchFile, Path.GetDirectoryName(batchFile)))
            ts.RootFolder.RegisterTaskDefinition(name, td)
        End Using
    End Sub

    ''' <summary>Adds a schedule of the batch to the window's table and keeps it.</summary>
    Private Shared Sub AddSchedule(ByVal window As Form, ByVal taskName As String, ByVal batchFile As String)
        ' The column names are read from the window's own fields, so the row fits the table's
        ' columns. The task name goes in without the prefix.
        Dim table As DataTable = CType(Member(window, "XMLGlobalSchedulerDataTable"), DataTable)
        Dim row As DataRow = table.NewRow()
        row(CStr(Member(window, "columnTaskName"))) = taskName
        row(CStr(Member(window, "columnBatchFileName"))) = batchFile
        table.Rows.Add(row)
        ' Saving lets the next jnLoadScheduleTable read the row back.
        Run(window, "jnSaveScheduleTable")
    End Sub

    <Fact>
    Public Sub WeeklyTaskOfASavedBatch_IsListedWithItsNextRunTime_AndDeletedWithItsSchedule()
        Dim folder As String = Nothing
        Using window As Form = NewWindow(folder)
            Dim batchFile As String = Path.Combine(folder, "Orders.xml")
            File.WriteAllText(batchFile, "<NewDataSet />")
            RegisterWeeklyTask(Prefix() & "Orders", batchFile)
            ' The first load fills the window's table, which AddSchedule adds to.
            Run(window, "jnLoadScheduleTable")
            AddSchedule(window, "Orders", batchFile)

            ' Reloading reads the saved schedule back with its next run time taken from the
            ' registered task.
            Run(window, "jnLoadScheduleTable")
            Dim table As DataTable = CType(Member(window, "XMLGlobalSchedulerDataTable"), DataTable)
            Assert.Equal(1, table.Rows.Count)
            Dim nextRun As Date = CDate(table.Rows(0)(CStr(Member(window, "columnNextRunTime"))))
            Assert.Equal(DayOfWeek.Monday, nextRun.DayOfWeek)
            Assert.Equal(6, nextRun.Hour)

            ' The window is given the unprefixed name, yet the prefixed task is gone, so the
            ' window adds the prefix itself.
            Run(window, "jnDeleteScheduledTask", "Orders")
            Using ts As New TaskService()
                Assert.Null(ts.GetTask(Prefix() & "Orders"))
            End Using
            Run(window, "jnLoadScheduleTable")
            ' After the reload no row is left, so the schedule was removed together with the task.
            Assert.Equal(0, CType(Member(window, "XMLGlobalSchedulerDataTable"), DataTable).Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub TriggerTree_ShowsEachFollowUpBatchUnderTheBatchThatTriggersIt_AsFarAsItsCounterAllows()
        Dim folder As String = NewFolder("trigger")
        For Each batch As String In {"A", "B", "C"}
            File.WriteAllText(Path.Combine(folder, batch & ".xml"), "<NewDataSet />")
        Next
        ' A triggers B and B triggers C. C has no settings file of its own, so the chain ends
        ' there: three levels.
        File.WriteAllText(Path.Combine(folder, "A.ini"), "IfGoodRunTriggerThisBatch=B.xml" & vbCrLf)
        File.WriteAllText(Path.Combine(folder, "B.ini"), "IfGoodRunTriggerThisBatch=C.xml" & vbCrLf)
        Using tree As Form = CType(Activator.CreateInstance(Program.GetType("Report_Runner.frmSuperBatchTriggerTree"), True), Form)
            ' The tree is built when the form is shown, so the starting batch must be set before
            ' Show.
            SetMember(tree, "strStartingBatchXML", Path.Combine(folder, "A.xml"))
            tree.Show()
            Dim nodes As TreeNodeCollection = CType(Member(tree, "TreeGX1"), TreeView).Nodes
            Assert.Equal(1, nodes.Count)
            Assert.Equal(1, nodes(0).Nodes.Count)
            Assert.Equal(1, nodes(0).Nodes(0).Nodes.Count)
            Assert.Equal(0, nodes(0).Nodes(0).Nodes(0).Nodes.Count)
        End Using
        ' With a counter of 1 the tree follows the chain one batch deep only.
        Using tree As Form = CType(Activator.CreateInstance(Program.GetType("Report_Runner.frmSuperBatchTriggerTree"), True), Form)
            SetMember(tree, "strStartingBatchXML", Path.Combine(folder, "A.xml"))
            ' The counter is a Long field, hence 1L. A value of 1 stops the tree after B.
            SetMember(tree, "lCounterGood", 1L)
            tree.Show()
            Dim nodes As TreeNodeCollection = CType(Member(tree, "TreeGX1"), TreeView).Nodes
            Assert.Equal(1, nodes(0).Nodes.Count)
            Assert.Equal(0, nodes(0).Nodes(0).Nodes.Count)
        End Using
    End Sub

    <Fact>
    Public Sub Repair_DeletesOnlyThisProgramsTasksWithoutASchedule_AndSchedulesWhoseBatchIsGone()
        Dim folder As String = Nothing
        Using window As Form = NewWindow(folder)
            Dim batchFile As String = Path.Combine(folder, "Orders.xml")
            File.WriteAllText(batchFile, "<NewDataSet />")
            RegisterWeeklyTask(Prefix() & "Orders", batchFile)
            ' "Orphan" has a task but no schedule.
            RegisterWeeklyTask(Prefix() & "Orphan", batchFile)
            RegisterWeeklyTask("SomeoneElsesTask", batchFile)
            ' "Gone.xml" is never written, so this schedule's batch is missing.
            RegisterWeeklyTask(Prefix() & "Gone", Path.Combine(folder, "Gone.xml"))
            Run(window, "jnLoadScheduleTable")
            AddSchedule(window, "Orders", batchFile)
            AddSchedule(window, "Gone", Path.Combine(folder, "Gone.xml"))

            ' Passing True only reports: the text names the orphan task, and the task is still
            ' there afterwards.
            Dim analysis As String = CStr(Run(window, "jnRepairTasksWithoutSchedule", True))
            Assert.Contains(Prefix() & "Orphan", analysis)
            Using ts As New TaskService()
                Assert.NotNull(ts.GetTask(Prefix() & "Orphan"))
            End Using

            ' Passing False acts on the report. Tasks without a schedule are removed first, then
            ' schedules whose batch file no longer exists, together with their tasks.
            Run(window, "jnRepairTasksWithoutSchedule", False)
            Run(window, "jnRepairSchedulesWithMissingBatchFiles", False)
            Using ts As New TaskService()
                Assert.Null(ts.GetTask(Prefix() & "Orphan"))
                Assert.Null(ts.GetTask(Prefix() & "Gone"))
                Assert.NotNull(ts.GetTask(Prefix() & "Orders"))
                Assert.NotNull(ts.GetTask("SomeoneElsesTask"))
            End Using
            Dim table As DataTable = CType(Member(window, "XMLGlobalSchedulerDataTable"), DataTable)
            ' Select() with no filter leaves out rows marked deleted, which Rows.Count would still
            ' count, so only the Orders schedule is left.
            Assert.Equal(1, table.Select().Length)
        End Using
    End Sub

End Class
