' Builds a plain-text report of the tasks in the Task Scheduler root folder, saves it and opens
' it. For each task, the function adds its name, first action, description, last run and result,
' state, and up to ten upcoming run times to one string. The string is written to a file in the
' temp directory, which is then opened with the default application. If one task fails, the error
' is written into the report and the loop moves on to the next task. Any other failure goes to
' jnErrorMessage, and the service is disposed in every case.
Partial Module ReportRunner


    Friend Function jnSchedulerInformationQuickReport() As Boolean

        Dim rVal As Boolean = True

        Dim taskService As Microsoft.Win32.TaskScheduler.TaskService = New Microsoft.Win32.TaskScheduler.TaskService
        Dim taskDefinition As Microsoft.Win32.TaskScheduler.TaskDefinition = taskService.NewTask


        Dim r1 As String = ""
        r1 = "Scheduled Tasks: " & vbCrLf
        r1 = r1 & vbCrLf

        Try

            ' The count and the loop below cover only tasks directly in the root folder, not tasks
            ' in subfolders.
            r1 = r1 & "   Total Tasks: " & taskService.RootFolder.Tasks.LongCount & vbCrLf & vbCrLf

            For Each t1 As Microsoft.Win32.TaskScheduler.Task In taskService.RootFolder.Tasks

                Try

                    r1 = r1 & "   - Name: " & jnStringSP(t1.Name) & vbCrLf

                    ' A task with no actions throws here, so the outer catch records the error and
                    ' skips the rest of that task's lines.
                    r1 = r1 & "       Task Action: " & jnStringSP(t1.Definition.Actions(0).ToString) & vbCrLf

                    Dim allT As DateTime()

                    ' A separate try lets a failure to read the description still leave the
                    ' remaining fields in the report.
                    Try

                        If t1.Definition.RegistrationInfo.Description IsNot Nothing Then
                            r1 = r1 & "       Task Description: " & jnStringSP(t1.Definition.RegistrationInfo.Description) & vbCrLf
                        Else
                            r1 = r1 & "       Task Description: [NULL]" & vbCrLf
                        End If

                    Catch ex As Exception
                        r1 = r1 & "   Error Retrieving Task Description Information. Message: " & ex.Message
                    End Try

                    r1 = r1 & "       Last Run: " & t1.LastRunTime & "   Last Result: " & t1.LastTaskResult & vbCrLf

                    r1 = r1 & "       State: " & t1.State & vbCrLf

                    r1 = r1 & "       Next Runs:" & vbCrLf

                    ' Asks for up to 1000 run times between now and one year ahead.
                    allT = t1.GetRunTimes(DateTime.Now, DateTime.Now.AddDays(365), 1000)

                    For i99 As Int32 = 0 To allT.Count - 1

                        r1 = r1 & "           " & (i99 + 1) & ") " & allT(i99).ToShortDateString & " " & allT(i99).ToShortTimeString & vbCrLf

                        ' Stopping at index 9 prints at most ten entries, for example the first
                        ' ten of a daily task's 365.
                        If i99 = 9 Then
                            Exit For
                        End If

                    Next

                    r1 = r1 & vbCrLf

                Catch ex As Exception
                    r1 = r1 & vbCrLf
                    r1 = r1 & "----------------------------------------" & vbCrLf
                    r1 = r1 & "Compile Scheduled Task Information Error. Message: " & ex.Message & vbCrLf
                    r1 = r1 & "----------------------------------------" & vbCrLf
                    r1 = r1 & vbCrLf
                End Try

            Next

            ' The fixed file name means each run overwrites the previous report.
            Dim tmp1 As String = jnSystemVariablesFindTempDirectory() & "Scheduled Tasks Information.txt"
            jnFileWriteContentsOverWrite(tmp1, r1, False)
            jnFileOpenWithDefaultApplication(tmp1, False)

        Catch ex As Exception
            jnErrorMessage("Scheduled Tasks Information Error. Message: " & ex.Message)
        Finally
            taskService.Dispose()
        End Try

        Return rVal

    End Function

End Module
