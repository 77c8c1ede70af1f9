' Exports tasks from the Windows Task Scheduler into a text file with one delimited line per task,
' and builds an HTML header string from fixed resources and two settings helpers. The export reads
' the root folder's tasks, keeps only those whose name starts with a given prefix, and pulls text
' out of each task's action arguments. It also computes the next and last run details and a list
' of upcoming run times. All lines are collected in memory, written in one call, and then reported
' through the log and, optionally, message boxes.
Option Strict Off
Option Explicit On
Imports Singletons

Partial Module ReportRunner

    ''' <summary>
    ''' Concatenates five resource strings in a fixed order, with the results of
    ''' jnINICheckForHTMLExportSetTitle and jnINICheckForHTMLExportAddMetaRefreshTag placed between
    ''' them, so the header depends on those two helpers at each call.
    ''' </summary>
    Friend Function jnGetHTMLHeaderForHTMLExport() As String

        Return StringResources.GetString(755089) & StringResources.GetString(755110) & jnINICheckForHTMLExportSetTitle() & StringResources.GetString(755125) & jnINICheckForHTMLExportAddMetaRefreshTag() & StringResources.GetString(207922) & StringResources.GetString(755146)

    End Function

    ''' <summary>
    ''' Returns bResult, which only the write-failure-with-prompt path and the outer Catch change; a
    ''' write failure without a prompt keeps the starting value.
    ''' </summary>
    Friend Function jnLoadMireNiaTasksFromTaskSchedulerToCSVFile(bWithReportPrompt As Boolean) As Boolean

        ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(755165))

        Dim sfileNameAndPath As String = My.Application.gAppDataFolder & StringResources.GetString(755222)
        ' Starting result, taken from a flag rather than a literal; later failure paths overwrite
        ' it with other flags.
        Dim bResult As Boolean = IntConstants.GetFlag(167060) <> 0

        ' The service is disposed both at the end of the Try and in the Catch, so it is released
        ' whether or not enumeration throws.
        Dim service As Microsoft.Win32.TaskScheduler.TaskService = New Microsoft.Win32.TaskScheduler.TaskService()
        '---------------------------------------------------------------------------
        'Definition for new tasks, created from the Task Scheduler service.
        '---------------------------------------------------------------------------
        Dim taskDefinitionForNewTasks As Microsoft.Win32.TaskScheduler.TaskDefinition = service.NewTask()
        ' Holds the header line first, then one joined line per kept task, in enumeration order;
        ' it is turned into a String array only at write time.
        Dim arlData As System.Collections.ArrayList = New ArrayList()

        ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(755315))

        Dim task As Microsoft.Win32.TaskScheduler.Task
        Dim sHeaderLine As String

        Try
            sHeaderLine = StringResources.GetString(755362)
            arlData.Add(sHeaderLine)

            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(755682))

            ' Only the root folder's task collection is walked; an exception escaping the per-task
            ' inner Try blocks ends the loop, goes to the outer Catch and skips writing the file.
            For Each task In service.RootFolder.Tasks

                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(755727) & DriftwoodSlot.GetLocation(TaskNameReader.GetInfo(task)))

                ' Keeps a task only when the left part of its name, with a length taken from a
                ' flag, equals a resource prefix; the third argument of CompareString picks text
                ' (case-insensitive) or binary comparison.
                If CompilerServices.Operators.CompareString(Strings.Left(DriftwoodSlot.GetLocation(TaskNameReader.GetInfo(task)), IntConstants.GetFlag(167064)), StringResources.GetString(354000), IntConstants.GetFlag(167068) <> 0) = 0 Then

                    ' Unquotes the action arguments, converts them to upper case, takes one field
                    ' split on the upper-cased delimiter resource, and adds that delimiter back
                    ' onto the end of the field.
                    Dim sNameText As String = jnFunctions.jnParseField(UCase(ValueToTextConverter.ToText(QuotedArgumentTrimmer.Unquote(TaskActionArgumentsReader.GetValue(TaskDefinitionReader.GetValue(task)), IntConstants.GetFlag(167072)))), IntConstants.GetFlag(167076), UCase(StringResources.GetString(755756))) & UCase(StringResources.GetString(755756))

                    ' Same argument string as above but with different flags for unquoting and the
                    ' field index; the result is trimmed and gets no delimiter back, and it also
                    ' feeds the file-name column.
                    Dim sReadableText As String = Trim(jnFunctions.jnParseField(UCase(ValueToTextConverter.ToText(QuotedArgumentTrimmer.Unquote(TaskActionArgumentsReader.GetValue(TaskDefinitionReader.GetValue(task)), IntConstants.GetFlag(167080)))), IntConstants.GetFlag(167084), UCase(StringResources.GetString(755756))))

                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(755807))

                    ' Asks for run times from now to now plus a day count from an int factor,
                    ' limited to a maximum count from a flag.
                    Dim runTimes As Date() = task.GetRunTimes(DateTime.Now, DateTime.Now.Add(TimeSpan.FromDays(IntConstants.GetIntFactor(167088))), CUInt(IntConstants.GetFlag(167096)))

                    '----------------------------------------------------------------
                    'Get the next run date and time and format them to a string.
                    '----------------------------------------------------------------
                    Dim sNextRunDate As String = ""
                    Dim sNextRunTime As String = ""
                    Dim sLastRunDate As String
                    Dim sLastRunTime As String
                    Dim sLastRunTaskResult As String
                    Dim sReadableDescriptions As String

                    ' Too few run times or any error gives the same pair of placeholder strings,
                    ' so a column is never left blank.
                    Try
                        If runTimes.LongCount() > IntConstants.GetFlag(167100) Then
                            sNextRunDate = runTimes(IntConstants.GetFlag(167104)).ToShortDateString()
                            sNextRunTime = runTimes(IntConstants.GetFlag(167108)).ToShortTimeString()
                        Else
                            sNextRunDate = StringResources.GetString(755842)
                            sNextRunTime = StringResources.GetString(563223)
                        End If
                    Catch ex As Exception
                        sNextRunDate = StringResources.GetString(755842)
                        sNextRunTime = StringResources.GetString(563223)
                    End Try

                    sLastRunDate = ""
                    sLastRunTime = ""
                    sLastRunTaskResult = ""

                    ' If reading LastRunTime or LastTaskResult fails, all three last-run fields
                    ' get placeholders together, even if the date was already read.
                    Try
                        Dim dt1 As Date = task.LastRunTime
                        sLastRunDate = dt1.ToShortDateString()
                        dt1 = task.LastRunTime
                        sLastRunTime = dt1.ToShortTimeString()
                        Dim iLastRunTaskResult As Integer = task.LastTaskResult
                        ' CStr writes the result code as a plain decimal integer.
                        sLastRunTaskResult = CStr(iLastRunTaskResult)
                    Catch ex As Exception
                        sLastRunDate = StringResources.GetString(755842)
                        sLastRunTime = StringResources.GetString(563223)
                        sLastRunTaskResult = StringResources.GetString(4016)
                    End Try

                    sReadableDescriptions = ""

                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(755859))

                    ' Builds one text from the run times: each pass appends date, a separator
                    ' resource, the time with a resource substring removed, and a trailing
                    ' resource. At the last computed index, or a fixed flag index, it appends the
                    ' final entry without the trailing resource and stops.
                    Try
                        Dim i As Long
                        For i = IntConstants.GetFlag(167116) To runTimes.LongCount() - IntConstants.GetFlag(167112) Step IntConstants.GetFlag(167152)
                            If i = runTimes.LongCount() - IntConstants.GetFlag(167120) Or
                               i = IntConstants.GetFlag(167124) Then
                                sReadableDescriptions = sReadableDescriptions & runTimes(CInt(i)).ToShortDateString() & StringResources.GetString(420761) & Replace(runTimes(CInt(i)).ToShortTimeString(), StringResources.GetString(8566), "")
                                Exit For
                            End If
                            ' The size flag minus one is used because a VB array declaration gives
                            ' the upper bound, not the length.
                            Dim StringToBuildFromArray(IntConstants.GetFlag(167128) - 1) As String
                            StringToBuildFromArray(IntConstants.GetFlag(167132)) = sReadableDescriptions
                            StringToBuildFromArray(IntConstants.GetFlag(167136)) = runTimes(CInt(i)).ToShortDateString()
                            StringToBuildFromArray(IntConstants.GetFlag(167140)) = StringResources.GetString(420761)
                            StringToBuildFromArray(IntConstants.GetFlag(167144)) = Replace(runTimes(CInt(i)).ToShortTimeString(), StringResources.GetString(8566), "")
                            StringToBuildFromArray(IntConstants.GetFlag(167148)) = StringResources.GetString(10311)

                            sReadableDescriptions = PartsJoiner.Combine(StringToBuildFromArray)
                        Next
                    Catch ex As Exception
                        ' Any error here drops the whole list, not just the part that failed.
                        sReadableDescriptions = ""
                    End Try

                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(755898) & DriftwoodSlot.GetLocation(TaskNameReader.GetInfo(task)))

                    ' Each row starts and ends with the same resource, and every field is
                    ' separated by another repeated resource, so field order here fixes the column
                    ' order that the header line must match.
                    Dim sLineParts(IntConstants.GetFlag(167156) - 1) As String
                    sLineParts(IntConstants.GetFlag(167160)) = StringResources.GetString(113158)
                    sLineParts(IntConstants.GetFlag(167164)) = DriftwoodSlot.GetLocation(TaskNameReader.GetInfo(task))
                    sLineParts(IntConstants.GetFlag(167168)) = StringResources.GetString(755941)
                    sLineParts(IntConstants.GetFlag(167172)) = sNameText
                    sLineParts(IntConstants.GetFlag(167176)) = StringResources.GetString(755941)
                    sLineParts(IntConstants.GetFlag(167180)) = sReadableText
                    sLineParts(IntConstants.GetFlag(167184)) = StringResources.GetString(755941)
                    ' Keeps only the last path segment of the extracted text; for example,
                    ' C:\A\B.EXE gives B.EXE.
                    sLineParts(IntConstants.GetFlag(167188)) = IO.Path.GetFileName(sReadableText)
                    sLineParts(IntConstants.GetFlag(167192)) = StringResources.GetString(755941)
                    sLineParts(IntConstants.GetFlag(167196)) = sNextRunDate
                    sLineParts(IntConstants.GetFlag(167200)) = StringResources.GetString(755941)
                    sLineParts(IntConstants.GetFlag(167204)) = sNextRunTime
                    sLineParts(IntConstants.GetFlag(167208)) = StringResources.GetString(755941)
                    sLineParts(IntConstants.GetFlag(167212)) = sReadableDescriptions
                    sLineParts(IntConstants.GetFlag(167216)) = StringResources.GetString(755941)
                    sLineParts(IntConstants.GetFlag(167220)) = sLastRunDate
                    sLineParts(IntConstants.GetFlag(167224)) = StringResources.GetString(755941)
                    sLineParts(IntConstants.GetFlag(167228)) = sLastRunTime
                    sLineParts(IntConstants.GetFlag(167232)) = StringResources.GetString(755941)
                    sLineParts(IntConstants.GetFlag(167236)) = sLastRunTaskResult
                    sLineParts(IntConstants.GetFlag(167240)) = StringResources.GetString(113158)
                    arlData.Add(PartsJoiner.Combine(sLineParts))
                End If

            Next task

            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(755950))

            ' The flag passed as the third argument is handed to the writer unchanged; the whole
            ' file is written in one call after every task has been processed.
            If TextFileWriter.WriteFile(sfileNameAndPath, CType(arlData.ToArray(GetType(String)), String()), IntConstants.GetFlag(167244) <> 0) Then
                If bWithReportPrompt Then
                    If jnFunctions.jnMsgBoxYesorNoQuestion(sfileNameAndPath & StringResources.GetString(756003)) = IntConstants.GetFlag(167248) Then
                    End If
                End If
            Else
                ' The failure is always logged; the message box and the changed result happen only
                ' when a prompt was requested.
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(756153) & sfileNameAndPath & StringResources.GetString(8708))
                If bWithReportPrompt Then
                    jnFunctions.jnMsgBoxOKInformation(StringResources.GetString(756153) & sfileNameAndPath & StringResources.GetString(8708))
                    bResult = IntConstants.GetFlag(167252) <> 0
                End If
            End If

            service.Dispose()

        Catch ex As Exception
            ' The log records the target path and the exception message; no file is written from
            ' this path.
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(756153) & sfileNameAndPath & StringResources.GetString(9867) & ex.Message)
            bResult = IntConstants.GetFlag(167256) <> 0
            service.Dispose()
        End Try

        ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(756250))

        Return bResult
    End Function

End Module
