' Decides at startup whether the application runs a one-shot SharePoint upload or opens its normal
' main form. When command-line arguments exist, the Startup handler joins and decodes them, logs
' on with kkClassMSALTokenSharepoint, uploads one file to a list and sets values on it, reporting
' each stage through frmDebug.add. The bShowForm flag is the shared state: Startup runs before
' OnCreateMainForm, so the handler's outcome decides which form becomes the main form.
Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' Stays True for runs with arguments, so frmDebug becomes the main form; only the
        ''' no-argument path clears it.
        ''' </summary>
        Public bShowForm As Boolean = True

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            ' Several copies may run at once, so a second command-line run does not forward its
            ' arguments to a copy already running.
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            ' The process ends when whichever form OnCreateMainForm picked is closed.
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            ' Reset to 0 here; each failure branch below sets it to 1, so a value of 1 marks a run
            ' where some step failed.
            My.Forms.frmDebug.bMinimized = 0
            Dim i As Integer
            Dim sCommandLine As String = ""

            If e.CommandLine.Count <> 0 Then
                For i = 0 To e.CommandLine.Count - 1
                    ' Each argument is followed by a space, so arguments "a" and "b" become "a b "
                    ' before decoding.
                    sCommandLine = sCommandLine & e.CommandLine(i).ToString & " "
                Next i

                ' The decoded string holds keyed entries that jnGetValue reads; the keys below are
                ' what a caller must supply.
                sCommandLine = jncService.jnDecrypt(sCommandLine)
                Dim sURL As String = jncService.jnGetValue(sCommandLine, "URL")
                Dim sProfile As String = jncService.jnGetValue(sCommandLine, "PROFILE")
                Dim sPassword As String = jncService.jnGetValue(sCommandLine, "PASSWORD")
                Dim sList As String = jncService.jnGetValue(sCommandLine, "LIST")
                Dim sOverwrite As String = jncService.jnGetValue(sCommandLine, "OVERWRITE")
                Dim sUploadFile As String = jncService.jnGetValue(sCommandLine, "UPLOADFILE")
                Dim sFields As String = jncService.jnGetValue(sCommandLine, "FIELDS")
                Dim sFile As String = jncService.jnGetValue(sCommandLine, "LOGFILE")
                frmDebug.add(sFile, ".*Creating sharepoint object...")
                Dim sSharepoint2018 As New ReportRunner_Sharepoint_Utility.kkClassMSALTokenSharepoint()
                sSharepoint2018.sUserID = sProfile
                sSharepoint2018.sPassword = sPassword
                sSharepoint2018.sURL = sURL

                ' Logon must succeed before the list is opened, and the list must open before the
                ' upload; each failure is reported with LastError.
                If sSharepoint2018.jnLogon Then
                    frmDebug.add(sFile, ".*Creating sharepoint object - complete.  Logging on to sharepoint...")
                    If sSharepoint2018.jnLogon_SharepointList(sList) Then
                        If Trim(sSharepoint2018.LastValue) = "" Then
                            frmDebug.add(sFile, "Sharepoint logon complete. File List retrieval being processed...")
                        Else
                            frmDebug.add(sFile, "Sharepoint logon complete. File List retrieval being processed... " & sSharepoint2018.LastValue)
                        End If
                    Else
                        My.Forms.frmDebug.bMinimized = 1
                        frmDebug.add(sFile, "cannot logon to list - " & sSharepoint2018.LastError)
                        ' Leaving here skips the upload, the field updates and the reference
                        ' cleanup at the end.
                        Exit Sub
                    End If

                    Dim bFileSent As Boolean = False
                    frmDebug.add(sFile, ".....Sending file to sharepoint list...")
                    ' The comparison ignores case, so "yes" also enables overwrite; both branches
                    ' upload the same way and differ only in OverwriteExisting being set. The
                    ' target name is the file name part of UPLOADFILE, so C:\out\r.csv is sent as
                    ' r.csv.
                    If UCase(sOverwrite) = UCase("YES") Then
                        sSharepoint2018.OverwriteExisting = True
                        bFileSent = jnSharepoint_CheckFileForDownloadSend(sSharepoint2018, sList, IO.Path.GetFileName(sUploadFile), sUploadFile)
                    Else
                        bFileSent = jnSharepoint_CheckFileForDownloadSend(sSharepoint2018, sList, IO.Path.GetFileName(sUploadFile), sUploadFile)
                    End If

                    If Not bFileSent Then
                        My.Forms.frmDebug.bMinimized = 1
                        frmDebug.add(sFile, ".....Error encountered processing file - " & sSharepoint2018.LastError)
                    Else
                        frmDebug.add(sFile, ".....Populating sharepoint list - complete.")
                        If Trim(sFields) <> "" Then
                            frmDebug.add(sFile, ".....Reading sharepoint list - complete.  Processing results...  " & sFields)
                            Dim bFieldError As Boolean = False
                            Dim sArrayFields As New ArrayList
                            ' Entries are separated by ";" and each holds two parts split by "|",
                            ' so "A|1;B|2" gives two updates.
                            jnSplitStringToArrayListPassed(sFields, ";", sArrayFields)
                            ' Runs when FIELDS splits into at least one entry; a single
                            ' entry without ";" is applied too.
                            If sArrayFields.Count > 0 Then
                                For iField As Integer = 0 To sArrayFields.Count - 1
                                    ' The item path joins the list and the uploaded file name, so
                                    ' list Docs and r.csv give Docs/r.csv; the first and second
                                    ' "|" words of the entry are passed as the two further
                                    ' arguments.
                                    If sSharepoint2018.jnSharepoint_setIsDownloaded(sList & "/" & IO.Path.GetFileName(sUploadFile), jnGetDelimitedWord(CStr(sArrayFields(iField)), 1, "|"), jnGetDelimitedWord(CStr(sArrayFields(iField)), 2, "|")) Then
                                        frmDebug.add(sFile, ".....Processing sharepoint list - " & CStr(sArrayFields(iField)) & " - complete")
                                    Else
                                        bFieldError = True
                                        My.Forms.frmDebug.bMinimized = 1
                                        frmDebug.add(sFile, ".....Error encountered processing - " & CStr(sArrayFields(iField)) & " - error returned " & sSharepoint2018.LastError)
                                        ' Stops at the first failed entry, so later entries are
                                        ' not attempted.
                                        Exit For
                                    End If
                                Next iField
                            End If

                            ' Only logs the last list URL when one was recorded; nothing is
                            ' reopened here.
                            If sSharepoint2018.LastSharepointListURL <> "" Then
                                frmDebug.add(sFile, ".....Re-opening sharepoint list.  Needed as token might have expired." & sSharepoint2018.LastSharepointListURL)
                            End If

                            If bFieldError Then
                                frmDebug.add(sFile, ".....Errors encountered updating the sharepoint list.")
                            End If
                        End If
                    End If
                Else
                    My.Forms.frmDebug.bMinimized = 1
                    frmDebug.add(sFile, ".*Cannot create sharepoint object - refer to debug screen." & sSharepoint2018.LastError)
                End If

                If sSharepoint2018 IsNot Nothing Then
                    sSharepoint2018 = Nothing
                End If
            Else
                ' Without arguments no upload runs and frmMain is shown instead.
                bShowForm = False
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Protected Overrides Sub OnCreateMainForm()
            ' Runs after the Startup handler, so bShowForm already reflects whether arguments were
            ' given.
            If bShowForm Then
                Me.MainForm = Global.VelteRex.frmDebug
            Else
                Me.MainForm = Global.VelteRex.frmMain
            End If
        End Sub
    End Class
End Namespace
