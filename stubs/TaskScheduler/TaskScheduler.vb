' Stand-in for the TaskScheduler package (Microsoft.Win32.TaskScheduler): the members the suite calls.
' The package drives Windows' Task Scheduler through COM, which Mono does not have. Here each registered task, with its
' triggers, actions, last run and result, is kept as an XML file; a task folder is a directory. The store is the folder
' named by the environment variable TASK_SCHEDULER_FOLDER, else "TaskScheduler" in the user's application-data folder.
' Run times are worked out from the triggers. Nothing starts the tasks: their last run and result stay as stored.
Imports System.IO
Imports System.Xml
Imports System.Xml.Linq

Namespace Microsoft.Win32.TaskScheduler

    ''' <summary>
    ''' Task paths such as "\Folder\Name" are split on backslashes, each part is escaped by
    ''' FileNameOf, and the parts are joined under the store directory to name a .xml file, so
    ''' GetTask and TaskFolder's FileFor resolve a task to the same file. RegisterTaskDefinition
    ''' checks the TaskCreation flags against whether that file exists, carries the stored run
    ''' status over, and writes the task through Task.Save and TaskDefinition.ToXml; Task.Load and
    ''' the FromXml methods read it back. Of these classes, only RegisterTaskDefinition writes a
    ''' task file, so changes made to a loaded Task or its Definition stay in memory until the
    ''' definition is registered again. Tasks are not cached: each Tasks, AllTasks or GetTask call
    ''' reads the files afresh. GetRunTimes walks each enabled trigger one day at a time through
    ''' BaseTimes and FiresOn, adds the runs its RepetitionPattern makes, and keeps them in a sorted
    ''' set trimmed to the count asked for.
    ''' </summary>
    <Flags>
    Public Enum DaysOfTheWeek As Short
        Sunday = &H1
        Monday = &H2
    End Enum

    <Flags>
    Public Enum MonthsOfTheYear As Short
        AllMonths = &HFFF
    End Enum

    <Flags>
    Public Enum WhichWeek As Short
        FirstWeek = &H1
        LastWeek = &H10
    End Enum

    <Flags>
    Public Enum TaskCreation
        Create = &H2
        Update = &H4
        CreateOrUpdate = &H6
        Disable = &H8
    End Enum

    Public Enum TaskLogonType
        None = 0
        S4U = 2
        InteractiveToken = 3
    End Enum

    Public Enum TaskRunLevel
        LUA = 0
    End Enum

    Public Enum TaskState
        Unknown = 0
        Disabled = 1
        Ready = 3
    End Enum

    ''' <summary>Connection to the task store.</summary>
    Public Class TaskService
        Implements IDisposable

        Public Const StoreVariable As String = "TASK_SCHEDULER_FOLDER"
        Private Shared sharedInstance As TaskService
        Private ReadOnly storeDirectory As String

        Public Sub New()
            storeDirectory = Environment.GetEnvironmentVariable(StoreVariable)
            If String.IsNullOrEmpty(storeDirectory) Then
                storeDirectory = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "TaskScheduler")
            End If
            Directory.CreateDirectory(storeDirectory)
        End Sub

        Public Shared ReadOnly Property Instance As TaskService
            Get
                If sharedInstance Is Nothing Then sharedInstance = New TaskService()
                Return sharedInstance
            End Get
        End Property

        Public ReadOnly Property RootFolder As TaskFolder
            Get
                Return New TaskFolder(storeDirectory, "\")
            End Get
        End Property

        Public Function NewTask() As TaskDefinition
            Return New TaskDefinition()
        End Function

        ''' <summary>The task at a path such as "\Name" or "\Folder\Name"; Nothing when there is none.</summary>
        Public Function GetTask(taskPath As String) As Task
            Dim parts As String() = taskPath.Split({"\"c}, StringSplitOptions.RemoveEmptyEntries)
            If parts.Length = 0 Then Return Nothing
            Dim folderDirectory As String = storeDirectory
            For i As Integer = 0 To parts.Length - 2
                folderDirectory = Path.Combine(folderDirectory, TaskFolder.FileNameOf(parts(i)))
            Next
            Dim folderPath As String = "\" & String.Join("\", parts, 0, parts.Length - 1)
            Dim file As String = Path.Combine(folderDirectory, TaskFolder.FileNameOf(parts(parts.Length - 1)) & ".xml")
            If Not IO.File.Exists(file) Then Return Nothing
            Return Task.Load(file, folderPath)
        End Function

        ''' <summary>
        ''' Empty in this stub, because the store holds no open handle between calls; the library's
        ''' TaskService.Dispose releases its connection to the Windows Task Scheduler service.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>A folder of tasks: a directory of the store.</summary>
    Public Class TaskFolder
        Implements IDisposable

        Private ReadOnly folderDirectory As String

        Friend Sub New(folderDirectory As String, folderPath As String)
            Me.folderDirectory = folderDirectory
            Path = folderPath
        End Sub

        Public ReadOnly Property Path As String

        Public ReadOnly Property Name As String
            Get
                Dim parts As String() = Path.Split({"\"c}, StringSplitOptions.RemoveEmptyEntries)
                Return If(parts.Length = 0, "\", parts(parts.Length - 1))
            End Get
        End Property

        ''' <summary>The tasks of this folder alone.</summary>
        Public ReadOnly Property Tasks As TaskCollection
            Get
                Dim list As New List(Of Task)
                If Directory.Exists(folderDirectory) Then
                    For Each file As String In Directory.GetFiles(folderDirectory, "*.xml").OrderBy(Function(f) f, StringComparer.Ordinal)
                        list.Add(Task.Load(file, Path))
                    Next
                End If
                Return New TaskCollection(list)
            End Get
        End Property

        ''' <summary>The tasks of this folder and of every folder below it.</summary>
        Public ReadOnly Property AllTasks As IEnumerable(Of Task)
            Get
                Dim list As New List(Of Task)(Tasks)
                If Directory.Exists(folderDirectory) Then
                    For Each subDirectory As String In Directory.GetDirectories(folderDirectory).OrderBy(Function(d) d, StringComparer.Ordinal)
                        Dim subPath As String = Path.TrimEnd("\"c) & "\" & Uri.UnescapeDataString(IO.Path.GetFileName(subDirectory))
                        list.AddRange(New TaskFolder(subDirectory, subPath).AllTasks)
                    Next
                End If
                Return list
            End Get
        End Property

        Public Sub DeleteTask(name As String, Optional exceptionOnNotExists As Boolean = True)
            Dim file As String = FileFor(name)
            If IO.File.Exists(file) Then
                IO.File.Delete(file)
            ElseIf exceptionOnNotExists Then
                Throw New FileNotFoundException("The task does not exist: " & name, file)
            End If
        End Sub

        Public Function RegisterTaskDefinition(path As String, definition As TaskDefinition) As Task
            Return RegisterTaskDefinition(path, definition, TaskCreation.CreateOrUpdate, Nothing, Nothing, TaskLogonType.InteractiveToken, Nothing)
        End Function

        ''' <summary>
        ''' Saves the definition under the name (a name with "\" goes into sub-folders, made as needed). The user
        ''' and logon type are kept; the password is not: nothing here checks or uses it.
        ''' </summary>
        Public Function RegisterTaskDefinition(path As String, definition As TaskDefinition, createType As TaskCreation, userId As String,
                                               Optional password As String = Nothing, Optional logonType As TaskLogonType = TaskLogonType.S4U,
                                               Optional sddl As String = Nothing) As Task
            If String.IsNullOrEmpty(path) Then Throw New ArgumentNullException(NameOf(path))
            If definition Is Nothing Then Throw New ArgumentNullException(NameOf(definition))
            Dim file As String = FileFor(path)
            Dim exists As Boolean = IO.File.Exists(file)
            If exists AndAlso (createType And TaskCreation.Update) = 0 AndAlso (createType And TaskCreation.Create) <> 0 Then
                Throw New InvalidOperationException("The task already exists: " & path)
            End If
            If Not exists AndAlso (createType And TaskCreation.Create) = 0 AndAlso (createType And TaskCreation.Update) <> 0 Then
                Throw New FileNotFoundException("The task does not exist: " & path, file)
            End If
            If (createType And TaskCreation.Disable) <> 0 Then definition.Settings.Enabled = False
            definition.Principal.UserId = userId
            definition.Principal.LogonType = logonType
            If definition.RegistrationInfo.Date = DateTime.MinValue Then definition.RegistrationInfo.Date = DateTime.Now

            Dim parts As String() = path.Split({"\"c}, StringSplitOptions.RemoveEmptyEntries)
            Dim taskPath As String = Me.Path.TrimEnd("\"c) & "\" & String.Join("\", parts)
            Dim task As New Task(parts(parts.Length - 1), taskPath, definition)
            If exists Then task.CopyStatusFrom(Task.Load(file, Me.Path))
            Directory.CreateDirectory(IO.Path.GetDirectoryName(file))
            task.Save(file)
            Return task
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        Private Function FileFor(taskPath As String) As String
            Dim parts As String() = taskPath.Split({"\"c}, StringSplitOptions.RemoveEmptyEntries)
            If parts.Length = 0 Then Throw New ArgumentException("A task name is needed.", NameOf(taskPath))
            Dim file As String = folderDirectory
            For Each part As String In parts
                file = IO.Path.Combine(file, FileNameOf(part))
            Next
            Return file & ".xml"
        End Function

        ''' <summary>A task or folder name as a file name: characters that a file system may refuse become %XX.</summary>
        Friend Shared Function FileNameOf(name As String) As String
            Dim result As New Text.StringBuilder()
            For Each c As Char In name
                If AscW(c) < 32 OrElse "\/:*?""<>|%".IndexOf(c) >= 0 Then
                    result.Append("%"c).Append(AscW(c).ToString("X2"))
                Else
                    result.Append(c)
                End If
            Next
            Return result.ToString()
        End Function
    End Class

    Public Class TaskCollection
        Implements IEnumerable(Of Task)

        Private ReadOnly items As List(Of Task)

        Friend Sub New(items As List(Of Task))
            Me.items = items
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return items.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of Task) Implements IEnumerable(Of Task).GetEnumerator
            Return items.GetEnumerator()
        End Function

        Private Function GetEnumeratorUntyped() As IEnumerator Implements IEnumerable.GetEnumerator
            Return items.GetEnumerator()
        End Function
    End Class

    ''' <summary>A registered task, as read from its file.</summary>
    Public Class Task
        Implements IDisposable

        ''' <summary>The result that a task has before its first run (the scheduler's "has not run" status).</summary>
        Private Const HasNotRunResult As Integer = &H41303

        Friend Sub New(name As String, taskPath As String, definition As TaskDefinition)
            Me.Name = name
            Path = taskPath
            Me.Definition = definition
            LastRunTime = DateTime.MinValue
            LastTaskResult = HasNotRunResult
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property Path As String
        Public ReadOnly Property Definition As TaskDefinition
        ''' <summary>
        ''' These three can be set in this stub, unlike the library, where they are read-only and
        ''' reported by the scheduler. Nothing in these classes writes a value set here back to the
        ''' file: re-registering a task copies the status from the stored file, not from this
        ''' object.
        ''' </summary>
        Public Property LastRunTime As DateTime
        Public Property LastTaskResult As Integer
        Public Property NumberOfMissedRuns As Integer

        ''' <summary>
        ''' Read-only in this stub, unlike the library, where setting Task.Enabled changes the
        ''' registered task. Here a task is disabled by setting Definition.Settings.Enabled to False
        ''' and registering the definition again, or by registering it with TaskCreation.Disable.
        ''' </summary>
        Public ReadOnly Property Enabled As Boolean
            Get
                Return Definition.Settings.Enabled
            End Get
        End Property

        Public ReadOnly Property State As TaskState
            Get
                ' Only Ready or Disabled in this stub, because nothing here runs a task; the
                ' library reports the scheduler's own state, which can also be Queued or Running.
                Return If(Definition.Settings.Enabled, TaskState.Ready, TaskState.Disabled)
            End Get
        End Property

        ''' <summary>The next time a trigger fires after now; DateTime.MinValue when none will.</summary>
        Public ReadOnly Property NextRunTime As DateTime
            Get
                If Not Definition.Settings.Enabled Then Return DateTime.MinValue
                Dim times As DateTime() = GetRunTimes(DateTime.Now, DateTime.MaxValue, 1)
                Return If(times.Length = 0, DateTime.MinValue, times(0))
            End Get
        End Property

        ''' <summary>The times, in order, at which the enabled triggers fire from start to end; at most count of them (0: all).</summary>
        Public Function GetRunTimes(start As DateTime, [end] As DateTime, Optional count As UInteger = 0) As DateTime()
            Dim times As New SortedSet(Of DateTime)
            For Each trigger As Trigger In Definition.Triggers
                If Not trigger.Enabled Then Continue For
                Dim last As DateTime = If(trigger.EndBoundary < [end], trigger.EndBoundary, [end])
                For Each baseTime As DateTime In trigger.BaseTimes(last)
                    ' Base times come in order, and each run of a repetition is at or after its base time.
                    If count > 0 AndAlso times.Count >= count AndAlso baseTime > times.Max Then Exit For
                    For Each runTime As DateTime In trigger.Repetition.RunTimes(baseTime, start, last)
                        If count > 0 AndAlso times.Count >= count AndAlso runTime > times.Max Then Exit For
                        times.Add(runTime)
                        If count > 0 AndAlso times.Count > count Then times.Remove(times.Max)
                    Next
                Next
            Next
            Return times.ToArray()
        End Function

        ''' <summary>
        ''' Empty, as in TaskService: a Task here is only data read from its file, whereas the
        ''' library's Task holds a COM object that Dispose releases.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        Friend Sub CopyStatusFrom(other As Task)
            LastRunTime = other.LastRunTime
            LastTaskResult = other.LastTaskResult
            NumberOfMissedRuns = other.NumberOfMissedRuns
        End Sub

        Friend Sub Save(file As String)
            Dim status As New XElement("Status",
                New XAttribute("LastRunTime", XmlConvert.ToString(LastRunTime, XmlDateTimeSerializationMode.RoundtripKind)),
                New XAttribute("LastTaskResult", LastTaskResult),
                New XAttribute("NumberOfMissedRuns", NumberOfMissedRuns))
            Dim root As New XElement("Task", New XAttribute("Name", Name), Definition.ToXml(), status)
            root.Save(file)
        End Sub

        Friend Shared Function Load(file As String, folderPath As String) As Task
            Dim root As XElement = XElement.Load(file)
            Dim name As String = CStr(root.Attribute("Name"))
            Dim task As New Task(name, folderPath.TrimEnd("\"c) & "\" & name, TaskDefinition.FromXml(root))
            Dim status As XElement = root.Element("Status")
            If status IsNot Nothing Then
                task.LastRunTime = XmlConvert.ToDateTime(CStr(status.Attribute("LastRunTime")), XmlDateTimeSerializationMode.RoundtripKind)
                task.LastTaskResult = CInt(status.Attribute("LastTaskResult"))
                task.NumberOfMissedRuns = CInt(status.Attribute("NumberOfMissedRuns"))
            End If
            Return task
        End Function
    End Class

    Public Class TaskDefinition
        Public ReadOnly Property Triggers As New TriggerCollection()
        Public ReadOnly Property Actions As New ActionCollection()
        Public ReadOnly Property RegistrationInfo As New TaskRegistrationInfo()
        Public ReadOnly Property Principal As New TaskPrincipal()
        Public ReadOnly Property Settings As New TaskSettings()

        Friend Function ToXml() As XElement
            Return New XElement("Definition",
                New XElement("RegistrationInfo",
                    New XAttribute("Author", If(RegistrationInfo.Author, "")),
                    New XAttribute("Date", XmlConvert.ToString(RegistrationInfo.Date, XmlDateTimeSerializationMode.RoundtripKind)),
                    New XElement("Description", RegistrationInfo.Description)),
                New XElement("Principal",
                    New XAttribute("UserId", If(Principal.UserId, "")),
                    New XAttribute("LogonType", Principal.LogonType.ToString()),
                    New XAttribute("RunLevel", Principal.RunLevel.ToString())),
                New XElement("Settings",
                    New XAttribute("Enabled", Settings.Enabled),
                    New XAttribute("Priority", Settings.Priority.ToString()),
                    New XAttribute("ExecutionTimeLimit", XmlConvert.ToString(Settings.ExecutionTimeLimit))),
                New XElement("Triggers", Triggers.Select(Function(t) t.ToXml())),
                New XElement("Actions", Actions.Select(Function(a) a.ToXml())))
        End Function

        Friend Shared Function FromXml(taskElement As XElement) As TaskDefinition
            Dim definition As New TaskDefinition()
            Dim root As XElement = taskElement.Element("Definition")
            Dim registration As XElement = root.Element("RegistrationInfo")
            definition.RegistrationInfo.Author = CStr(registration.Attribute("Author"))
            definition.RegistrationInfo.Date = XmlConvert.ToDateTime(CStr(registration.Attribute("Date")), XmlDateTimeSerializationMode.RoundtripKind)
            Dim description As XElement = registration.Element("Description")
            definition.RegistrationInfo.Description = If(description Is Nothing OrElse description.IsEmpty, Nothing, description.Value)
            Dim principal As XElement = root.Element("Principal")
            definition.Principal.UserId = CStr(principal.Attribute("UserId"))
            definition.Principal.LogonType = CType([Enum].Parse(GetType(TaskLogonType), CStr(principal.Attribute("LogonType"))), TaskLogonType)
            definition.Principal.RunLevel = CType([Enum].Parse(GetType(TaskRunLevel), CStr(principal.Attribute("RunLevel"))), TaskRunLevel)
            Dim settings As XElement = root.Element("Settings")
            definition.Settings.Enabled = CBool(settings.Attribute("Enabled"))
            definition.Settings.Priority = CType([Enum].Parse(GetType(ProcessPriorityClass), CStr(settings.Attribute("Priority"))), ProcessPriorityClass)
            definition.Settings.ExecutionTimeLimit = XmlConvert.ToTimeSpan(CStr(settings.Attribute("ExecutionTimeLimit")))
            For Each triggerElement As XElement In root.Element("Triggers").Elements()
                definition.Triggers.Add(Trigger.FromXml(triggerElement))
            Next
            For Each actionElement As XElement In root.Element("Actions").Elements()
                definition.Actions.Add(Action.FromXml(actionElement))
            Next
            Return definition
        End Function
    End Class

    Public Class TaskRegistrationInfo
        Public Property Author As String
        Public Property Description As String
        Public Property [Date] As DateTime = DateTime.MinValue
    End Class

    Public Class TaskPrincipal
        Public Property UserId As String
        Public Property LogonType As TaskLogonType = TaskLogonType.InteractiveToken
        Public Property RunLevel As TaskRunLevel = TaskRunLevel.LUA
    End Class

    Public Class TaskSettings
        Public Property Enabled As Boolean = True
        Public Property Priority As ProcessPriorityClass = ProcessPriorityClass.BelowNormal
        Public Property ExecutionTimeLimit As TimeSpan = TimeSpan.FromHours(72)
    End Class

    ''' <summary>Repeats a trigger's run every Interval for Duration after each time it fires (Duration zero: with no end).</summary>
    Public Class RepetitionPattern
        Public Property Interval As TimeSpan = TimeSpan.Zero
        Public Property Duration As TimeSpan = TimeSpan.Zero

        ''' <summary>The runs that start at baseTime, from start to last.</summary>
        Friend Iterator Function RunTimes(baseTime As DateTime, start As DateTime, last As DateTime) As IEnumerable(Of DateTime)
            If Interval <= TimeSpan.Zero Then
                If baseTime >= start AndAlso baseTime <= last Then Yield baseTime
                Return
            End If
            Dim stopBefore As DateTime = If(Duration > TimeSpan.Zero AndAlso DateTime.MaxValue - baseTime > Duration, baseTime + Duration, DateTime.MaxValue)
            Dim runTime As DateTime = baseTime
            If start > baseTime Then
                ' Skips the runs before start without walking through them.
                Dim steps As Long = CLng(Math.Ceiling((start - baseTime).Ticks / CDbl(Interval.Ticks)))
                If steps > (DateTime.MaxValue - baseTime).Ticks \ Interval.Ticks Then Return
                runTime = baseTime.AddTicks(steps * Interval.Ticks)
            End If
            While runTime <= last AndAlso runTime < stopBefore
                Yield runTime
                If DateTime.MaxValue - runTime < Interval Then Return
                runTime += Interval
            End While
        End Function
    End Class

    Public MustInherit Class Trigger
        Public Property Enabled As Boolean = True
        Public Property StartBoundary As DateTime = DateTime.Now.AddTicks(-(DateTime.Now.Ticks Mod TimeSpan.TicksPerSecond))
        Public Property EndBoundary As DateTime = DateTime.MaxValue
        Public ReadOnly Property Repetition As New RepetitionPattern()

        ''' <summary>The times the trigger fires, before repetition, in order, from StartBoundary up to last.</summary>
        Friend Iterator Function BaseTimes(last As DateTime) As IEnumerable(Of DateTime)
            If StartBoundary > last Then Return
            Dim day As DateTime = StartBoundary.Date
            Dim lastHit As DateTime = day
            While day <= last.Date
                If FiresOn(day) Then
                    lastHit = day
                    Dim runTime As DateTime = day + StartBoundary.TimeOfDay
                    If runTime >= StartBoundary AndAlso runTime <= last Then Yield runTime
                End If
                ' Every schedule repeats within eight years (leap days included): one that has not fired for
                ' longer never fires again.
                If (day - lastHit).TotalDays > 8 * 366 OrElse day = DateTime.MaxValue.Date Then Return
                day = day.AddDays(1)
            End While
        End Function

        ''' <summary>Whether the trigger fires on that day (at the time of day of StartBoundary).</summary>
        Protected MustOverride Function FiresOn(day As DateTime) As Boolean

        Protected MustOverride Sub WriteSchedule(element As XElement)

        Protected MustOverride Sub ReadSchedule(element As XElement)

        Friend Function ToXml() As XElement
            Dim element As New XElement(Me.GetType().Name,
                New XAttribute("Enabled", Enabled),
                New XAttribute("StartBoundary", XmlConvert.ToString(StartBoundary, XmlDateTimeSerializationMode.RoundtripKind)),
                New XAttribute("EndBoundary", XmlConvert.ToString(EndBoundary, XmlDateTimeSerializationMode.RoundtripKind)),
                New XAttribute("RepetitionInterval", XmlConvert.ToString(Repetition.Interval)),
                New XAttribute("RepetitionDuration", XmlConvert.ToString(Repetition.Duration)))
            WriteSchedule(element)
            Return element
        End Function

        Friend Shared Function FromXml(element As XElement) As Trigger
            Dim trigger As Trigger
            Select Case element.Name.LocalName
                Case NameOf(TimeTrigger) : trigger = New TimeTrigger()
                Case NameOf(WeeklyTrigger) : trigger = New WeeklyTrigger()
                Case NameOf(MonthlyTrigger) : trigger = New MonthlyTrigger()
                Case NameOf(MonthlyDOWTrigger) : trigger = New MonthlyDOWTrigger()
                Case Else : Throw New XmlException("Unknown trigger: " & element.Name.LocalName)
            End Select
            trigger.Enabled = CBool(element.Attribute("Enabled"))
            trigger.StartBoundary = XmlConvert.ToDateTime(CStr(element.Attribute("StartBoundary")), XmlDateTimeSerializationMode.RoundtripKind)
            trigger.EndBoundary = XmlConvert.ToDateTime(CStr(element.Attribute("EndBoundary")), XmlDateTimeSerializationMode.RoundtripKind)
            trigger.Repetition.Interval = XmlConvert.ToTimeSpan(CStr(element.Attribute("RepetitionInterval")))
            trigger.Repetition.Duration = XmlConvert.ToTimeSpan(CStr(element.Attribute("RepetitionDuration")))
            trigger.ReadSchedule(element)
            Return trigger
        End Function

        Protected Shared Function MonthFlag(day As DateTime) As Integer
            Return 1 << (day.Month - 1)
        End Function

        Protected Shared Function DayOfWeekFlag(day As DateTime) As Integer
            Return 1 << CInt(day.DayOfWeek)
        End Function
    End Class

    ''' <summary>Fires once, at StartBoundary.</summary>
    Public Class TimeTrigger
        Inherits Trigger

        Protected Overrides Function FiresOn(day As DateTime) As Boolean
            Return day = StartBoundary.Date
        End Function

        Protected Overrides Sub WriteSchedule(element As XElement)
        End Sub

        Protected Overrides Sub ReadSchedule(element As XElement)
        End Sub
    End Class

    ''' <summary>Fires on the chosen days of every WeeksInterval-th week (weeks from Sunday), counted from the week of StartBoundary.</summary>
    Public Class WeeklyTrigger
        Inherits Trigger

        Public Sub New(Optional daysOfWeek As DaysOfTheWeek = DaysOfTheWeek.Sunday, Optional weeksInterval As Short = 1)
            Me.DaysOfWeek = daysOfWeek
            Me.WeeksInterval = weeksInterval
        End Sub

        Public Property DaysOfWeek As DaysOfTheWeek
        Public Property WeeksInterval As Short

        Protected Overrides Function FiresOn(day As DateTime) As Boolean
            If (CInt(DaysOfWeek) And DayOfWeekFlag(day)) = 0 Then Return False
            Dim firstWeek As DateTime = StartBoundary.Date.AddDays(-CInt(StartBoundary.DayOfWeek))
            Dim week As Integer = (day - firstWeek).Days \ 7
            Return week Mod Math.Max(1, CInt(WeeksInterval)) = 0
        End Function

        Protected Overrides Sub WriteSchedule(element As XElement)
            element.Add(New XAttribute("DaysOfWeek", CInt(DaysOfWeek)), New XAttribute("WeeksInterval", WeeksInterval))
        End Sub

        Protected Overrides Sub ReadSchedule(element As XElement)
            DaysOfWeek = CType(CInt(element.Attribute("DaysOfWeek")), DaysOfTheWeek)
            WeeksInterval = CShort(CInt(element.Attribute("WeeksInterval")))
        End Sub
    End Class

    ''' <summary>Fires on the chosen days of the chosen months, and on the last day of each when RunOnLastDayOfMonth is set.</summary>
    Public Class MonthlyTrigger
        Inherits Trigger

        Public Sub New(Optional dayOfMonth As Integer = 1, Optional monthsOfYear As MonthsOfTheYear = MonthsOfTheYear.AllMonths)
            DaysOfMonth = {dayOfMonth}
            Me.MonthsOfYear = monthsOfYear
        End Sub

        Public Property DaysOfMonth As Integer()
        Public Property MonthsOfYear As MonthsOfTheYear
        Public Property RunOnLastDayOfMonth As Boolean

        Protected Overrides Function FiresOn(day As DateTime) As Boolean
            If (CInt(MonthsOfYear) And MonthFlag(day)) = 0 Then Return False
            If RunOnLastDayOfMonth AndAlso day.Day = DateTime.DaysInMonth(day.Year, day.Month) Then Return True
            Return DaysOfMonth IsNot Nothing AndAlso DaysOfMonth.Contains(day.Day)
        End Function

        Protected Overrides Sub WriteSchedule(element As XElement)
            element.Add(New XAttribute("DaysOfMonth", String.Join(" ", If(DaysOfMonth, New Integer() {}))),
                        New XAttribute("MonthsOfYear", CInt(MonthsOfYear)),
                        New XAttribute("RunOnLastDayOfMonth", RunOnLastDayOfMonth))
        End Sub

        Protected Overrides Sub ReadSchedule(element As XElement)
            DaysOfMonth = CStr(element.Attribute("DaysOfMonth")).Split({" "c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(d) CInt(d)).ToArray()
            MonthsOfYear = CType(CInt(element.Attribute("MonthsOfYear")), MonthsOfTheYear)
            RunOnLastDayOfMonth = CBool(element.Attribute("RunOnLastDayOfMonth"))
        End Sub
    End Class

    ''' <summary>Fires on the chosen week days of the chosen weeks (first to fourth, or last) of the chosen months.</summary>
    Public Class MonthlyDOWTrigger
        Inherits Trigger

        Public Sub New(Optional daysOfWeek As DaysOfTheWeek = DaysOfTheWeek.Sunday, Optional monthsOfYear As MonthsOfTheYear = MonthsOfTheYear.AllMonths,
                       Optional weeksOfMonth As WhichWeek = WhichWeek.FirstWeek)
            Me.DaysOfWeek = daysOfWeek
            Me.MonthsOfYear = monthsOfYear
            Me.WeeksOfMonth = weeksOfMonth
        End Sub

        Public Property DaysOfWeek As DaysOfTheWeek
        Public Property MonthsOfYear As MonthsOfTheYear
        Public Property WeeksOfMonth As WhichWeek

        Protected Overrides Function FiresOn(day As DateTime) As Boolean
            If (CInt(MonthsOfYear) And MonthFlag(day)) = 0 Then Return False
            If (CInt(DaysOfWeek) And DayOfWeekFlag(day)) = 0 Then Return False
            Dim weekOfMonth As Integer = (day.Day - 1) \ 7
            If weekOfMonth < 4 AndAlso (CInt(WeeksOfMonth) And (1 << weekOfMonth)) <> 0 Then Return True
            Return (WeeksOfMonth And WhichWeek.LastWeek) <> 0 AndAlso day.Day + 7 > DateTime.DaysInMonth(day.Year, day.Month)
        End Function

        Protected Overrides Sub WriteSchedule(element As XElement)
            element.Add(New XAttribute("DaysOfWeek", CInt(DaysOfWeek)), New XAttribute("MonthsOfYear", CInt(MonthsOfYear)),
                        New XAttribute("WeeksOfMonth", CInt(WeeksOfMonth)))
        End Sub

        Protected Overrides Sub ReadSchedule(element As XElement)
            DaysOfWeek = CType(CInt(element.Attribute("DaysOfWeek")), DaysOfTheWeek)
            MonthsOfYear = CType(CInt(element.Attribute("MonthsOfYear")), MonthsOfTheYear)
            WeeksOfMonth = CType(CInt(element.Attribute("WeeksOfMonth")), WhichWeek)
        End Sub
    End Class

    Public Class TriggerCollection
        Implements IEnumerable(Of Trigger)

        Private ReadOnly items As New List(Of Trigger)

        Public Function Add(Of TTrigger As Trigger)(unboundTrigger As TTrigger) As TTrigger
            items.Add(unboundTrigger)
            Return unboundTrigger
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Trigger
            Get
                Return items(index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of Trigger) Implements IEnumerable(Of Trigger).GetEnumerator
            Return items.GetEnumerator()
        End Function

        Private Function GetEnumeratorUntyped() As IEnumerator Implements IEnumerable.GetEnumerator
            Return items.GetEnumerator()
        End Function
    End Class

    Public MustInherit Class Action
        Friend MustOverride Function ToXml() As XElement

        Friend Shared Function FromXml(element As XElement) As Action
            If element.Name.LocalName <> NameOf(ExecAction) Then Throw New XmlException("Unknown action: " & element.Name.LocalName)
            Return New ExecAction(CStr(element.Attribute("Path")), CStr(element.Attribute("Arguments")), CStr(element.Attribute("WorkingDirectory")))
        End Function
    End Class

    ''' <summary>Starts a program.</summary>
    Public Class ExecAction
        Inherits Action

        Public Sub New(Optional path As String = Nothing, Optional arguments As String = Nothing, Optional workingDirectory As String = Nothing)
            Me.Path = path
            Me.Arguments = arguments
            Me.WorkingDirectory = workingDirectory
        End Sub

        Public Property Path As String
        Public Property Arguments As String
        Public Property WorkingDirectory As String

        Public Overrides Function ToString() As String
            Return (Path & " " & Arguments).Trim()
        End Function

        Friend Overrides Function ToXml() As XElement
            Return New XElement(NameOf(ExecAction), New XAttribute("Path", If(Path, "")), New XAttribute("Arguments", If(Arguments, "")),
                                New XAttribute("WorkingDirectory", If(WorkingDirectory, "")))
        End Function
    End Class

    Public Class ActionCollection
        Implements IEnumerable(Of Action)

        Private ReadOnly items As New List(Of Action)

        Public Function Add(Of TAction As Action)(action As TAction) As TAction
            items.Add(action)
            Return action
        End Function

        Public Function Add(path As String, Optional arguments As String = Nothing, Optional workingDirectory As String = Nothing) As ExecAction
            Return Add(New ExecAction(path, arguments, workingDirectory))
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Action
            Get
                Return items(index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of Action) Implements IEnumerable(Of Action).GetEnumerator
            Return items.GetEnumerator()
        End Function

        Private Function GetEnumeratorUntyped() As IEnumerator Implements IEnumerable.GetEnumerator
            Return items.GetEnumerator()
        End Function
    End Class

End Namespace
