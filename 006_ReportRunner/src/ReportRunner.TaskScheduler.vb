' Reads scheduling data for tasks in one folder of the Windows Task Scheduler, using a shared
' TaskService and a folder lookup from it. One function looks up a task by name and packs its
' next-run, state and last-run values into one "###"-delimited string; the other collects every
' task whose name contains a fixed constant. Both get the service and folder before their Try
' block and pass them to jnReleaseTaskServiceAndTaskFolder when done. Option Compare Text makes
' the "=" name comparison case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Net.Mime
Imports System.Threading
Imports System.Security
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.Speech
Imports Chilkat
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Runtime.Serialization.Formatters.Binary
Imports LogicNP
Imports System.Threading.Tasks
Imports System.DirectoryServices
Imports System.DirectoryServices.AccountManagement
Imports System.Object
Imports System.Security.AccessControl
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Partial Module ReportRunner

#Region "Task Scheduler"

    ''' <summary>
    ''' Returns an empty string when no task matches or no next-run time was read. Otherwise the
    ''' fields are joined in a fixed order, so callers must split on "###" by position.
    ''' </summary>
    Friend Function jnGetMireNiaTaskSchedulerInformationFromTaskID(ByVal strTaskID As String) As String
        Dim strTaskSchedulerInformation As String = ""
        Dim strLastScheduledRunTime As String = ""
        Dim strLastScheduledRunDate As String = ""
        Dim strNextScheduledRunTime As String = ""
        Dim strNextScheduledRunDate As String = ""
        Dim strStateOfTask As String = ""

        ' These calls sit outside the Try, so an exception thrown while getting the service or
        ' folder reaches the caller instead of jnGeneralErrorHandler.
        Dim ts As Microsoft.Win32.TaskScheduler.TaskService = jnGetSharedTaskSchedulerService()
        Dim taskFolder As Microsoft.Win32.TaskScheduler.TaskFolder = jnGetSchedulerMireNiaFolder(ts)
        Try

            For Each oTask As Microsoft.Win32.TaskScheduler.Task In taskFolder.Tasks

                ' The loop stops at the first task whose name matches, ignoring case. Any later
                ' task with an equal name is never read.
                If oTask.Name = strTaskID Then
                    ' Asks for the run times between Date.MinValue and now and uses the latest; an
                    ' empty array leaves both last-run fields empty.
                    Dim arrLastScheduledRunTimes() As DateTime = oTask.GetRunTimes(Date.MinValue, Date.Now.ToLocalTime)
                    Try
                        If arrLastScheduledRunTimes.LongCount > 0 Then
                            strLastScheduledRunTime = arrLastScheduledRunTimes(arrLastScheduledRunTimes.Length - 1).ToShortTimeString
                            strLastScheduledRunDate = arrLastScheduledRunTimes(arrLastScheduledRunTimes.Length - 1).ToShortDateString
                        Else
                            strLastScheduledRunTime = ""
                            strLastScheduledRunDate = ""
                        End If

                    Catch exCalculateLastRunDateTime As Exception
                        strLastScheduledRunTime = ""
                        strLastScheduledRunDate = ""
                        jnGeneralErrorHandler()
                    End Try

                    ' Exit For runs in both branches, so once a match is found no further tasks
                    ' are examined, even when reading its next-run values fails.
                    Try
                        strNextScheduledRunTime = oTask.NextRunTime.ToShortTimeString
                        strNextScheduledRunDate = oTask.NextRunTime.ToShortDateString
                        strStateOfTask = oTask.State
                        Exit For
                    Catch exTaskNotFound As Exception
                        jnGeneralErrorHandler()
                        strNextScheduledRunTime = ""
                        strNextScheduledRunDate = ""
                        strStateOfTask = ""
                        Exit For
                    End Try

                End If

            Next

            ' The next-run time decides whether the first block is written. For example, next time
            ' T1, date D1 and state S give "T1###D1###S".
            If strNextScheduledRunTime <> "" Then
                Dim dblInstance() As String = {strNextScheduledRunTime, strNextScheduledRunDate, strStateOfTask}
                strTaskSchedulerInformation = String.Join("###", dblInstance)

            End If

            ' The last-run pair is appended to whatever was built so far. With the example above
            ' this gives "T1###D1###S###T0###D0". With no next-run time, the empty first element
            ' yields "###T0###D0".
            If strLastScheduledRunTime <> "" Then
                Dim dblInstance() As String = {strTaskSchedulerInformation, strLastScheduledRunTime, strLastScheduledRunDate}
                strTaskSchedulerInformation = String.Join("###", dblInstance)

            End If

            ' Reached only after the loop and string building finish.
            jnReleaseTaskServiceAndTaskFolder(ts, taskFolder)
        Catch ex As Exception
            jnGeneralErrorHandler()
        End Try

        Return strTaskSchedulerInformation

    End Function

    ''' <summary>
    ''' Each element of the returned list is itself a two-item ArrayList. An empty list comes back
    ''' when no task name contains the constant.
    ''' </summary>
    Friend Function jnLoadMireNiaTasksInSchedulerToArrayList() As ArrayList
        Dim lstTasksInScheduler As New ArrayList
        Dim ts As Microsoft.Win32.TaskScheduler.TaskService = jnGetSharedTaskSchedulerService()
        Dim taskFolder As Microsoft.Win32.TaskScheduler.TaskFolder = jnGetSchedulerMireNiaFolder(ts)

        Try

            For Each oTask As Microsoft.Win32.TaskScheduler.Task In taskFolder.Tasks

                ' LastIndexOf >= 0 is true whenever the constant occurs anywhere in the task name.
                If oTask.Name.LastIndexOf(g_c_strTaskSchedulerReportRunnerMFT) >= 0 Then
                    Dim lstInstance As New ArrayList
                    Dim strTaskInformation As String = jnDeleteEncryptedStringParameter(oTask.Name)
                    ' The literal "1" is always placed first, and the name as returned by
                    ' jnDeleteEncryptedStringParameter comes second.
                    lstInstance.Add("1")

                    lstInstance.Add(strTaskInformation)
                    lstTasksInScheduler.Add(lstInstance)

                End If

            Next

            jnReleaseTaskServiceAndTaskFolder(ts, taskFolder)
        Catch ex As Exception
            jnGeneralErrorHandler()
        End Try

        Return lstTasksInScheduler

    End Function
#End Region


End Module
