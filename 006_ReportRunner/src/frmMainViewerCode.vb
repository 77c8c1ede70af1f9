' Handles the viewer form's activation and closing. Activation brings the form to the front.
' Closing writes an exit macro record and, for an authenticated session, runs a shutdown sequence:
' interactive runs write a separator line and pick an ending INI name; then COM objects are
' released, the end time is stamped, the log is closed, crash logs are moved and the audit-trail
' log is opened and closed. Most steps are wrapped so that a failure goes to ErrHandler with
' exThrow:=False and the next step still runs.
Imports Report_Runner.General_Module


Partial Public Class frmMAINViewer
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

#Region "Events"
    Private Sub frmMAINViewer_Activated(sender As Object, e As EventArgs)
        SetForegroundWindow(Me)
    End Sub
    Private Sub frmMAINViewer_FormClosed(sender As Object, e As FormClosedEventArgs)
        ' End stops the whole process at once, so it runs only when bForceEnd is set; otherwise
        ' the application keeps running after the form closes.
        If bForceEnd Then End
    End Sub
    Private Sub frmMainViewer_FormClosing(sender As Object, e As FormClosingEventArgs)
        ' The log is opened first so the entries written during the closing steps below have a
        ' target.
        Call LogFileOpen(m_Instance.LogFileName)

        mdlMenus.RemoveMenuItemsForChildForms(Me)

        ' Both tick-count arguments are read at the same moment, so the exit is recorded as an
        ' instant event.
        Call CreateMacroFiles(m_Instance, TypeOfMacro.OnMenuExit, Environment.TickCount, Environment.TickCount, PART_II_MACRO_RAPID_FILE_DATA_VALUE.ToString() & ",110" & ",End of program:  Quit", Nothing)

        If m_Instance.gbAuthenticated Then
            If Not m_Instance.gbRunningCommandLine Then
                Dim bEZMODE As Boolean = False
                ' The EZMODE value from the command line is only the default, used when the INI
                ' key is absent.
                bEZMODE = CBOOL(GetINISetting("Software", "EZMODE", GetFromCommandLine("EZMODE", ""), m_Instance.gUserAppPreferencesFilenameUnique, TEMPORARY_IDENTIFIER)
                                )

                Try
                    SeparatorLine(LogFileName, "Normal End: " & IIf(bEZMODE, "EZMODE", "Advanced") & " - " & IIf(m_Instance.giCommandLineOptions.giRapidTest_Programs.StartsWith("A"), "Archive", "Run") & ", Date: " & TODAY + " " & TheTime)

                    Dim strCommandLineOptions As String = giCommandLineOptions.ToString()

                    Dim sEndingString As String = ""


                    If (m_Instance.gDeveloperAuthorized And (Not String.IsNullOrEmpty(Common.RapidVersion_Command_Line_Arguments("DEVELOPERPROGRAMPATH", strCommandLineOptions, True)))) > INVALID_STATE Then
                        sEndingString = FIXEXTENSION(IIf(Not Common.RapidVersion_Command_Line_Arguments("CEZONLY", strCommandLineOptions) Like "A*", STR_EZIe & ".ini", STR_IEzI & ".ini"))
                        ' Names of 12 or more characters fall back to "Ending.ini"; for example, a
                        ' computed name of 15 characters becomes "Ending.ini".
                        If Len(sEndingString) >= 12 Then
                            sEndingString = "Ending.ini"
                        End If
                    Else
                        sEndingString = "Ending.ini"
                    End If


                    Call SetTitleBarTextSafely(Me, CAPTION_ENDING_STRING)

                    Call CreateFullFileSpecification(m_Instance.gMainFolderPath, sEndingString, True, False)
                    ProgressBarStatus(0)
                Catch exc As Exception
                    Call ErrHandler(exc.ToString(), exThrow:=False)
                End Try

                GeneralMsgBox("Deleted " & m_Instance.gEndingINIFileName, vbExclamation + vbOKOnly, STR_DELETE_COMMENT)

                Call SetTitleBarTextSafely(Me, FIXEXTENSION(CStr(IIf(m_Instance.gDeveloperAuthorized, STR_IEzI & ".ini", CAPTION_NAKED_STRING)), Not (giCommandLineOptions.giRapidTest_Programs.Contains("EZIE"))))
                ProgressBarStatus(0)
            End If
            Dim nShutDown As Boolean = CBOOL(GetINISetting("Software", "ShutDown", GetFromCommandLine("SHUTDOWN) - will force a shut down of the computer if last program of the day", ""), m_Instance.gUserAppPreferencesFilenameUnique))

            Try
                SetAutoAdvance(Me)
            Catch exc As Exception
                Call ErrHandler(exc.ToString(), exThrow:=False)
            End Try




            Try
                Call ReleaseAllCOMObjectsSafe()
            Catch exc As Exception
                Call ErrHandler(exc.ToString(), exThrow:=False)
            End Try

            Dim sPathToMoveCrashLogs As String = ""
            ' The temp folder path is captured before the log is closed. If reading it throws, the
            ' empty string is kept, so the crash-log move still gets a path.
            Try
                sPathToMoveCrashLogs = m_Instance.gTempFolderUnique
            Catch
            End Try

            Try
                Call EndTimeForLogFile(m_Instance)
            Catch exc As Exception
                Call ErrHandler(exc.ToString(), exThrow:=False)
            End Try

            ' The main log is closed before the audit-trail log is opened, so only one log is open
            ' at a time.
            Call LogFileClose()

            Try

                Common.MoveCrashLogsToOutputFolder(Me, sPathToMoveCrashLogs)
                LogFileOpen(m_Instance.gLogAuditTrailWorkingPaperAutomaticFileName)

                LogFileClose(m_Instance)
            Catch exc As Exception
                Call ErrHandler(exc.ToString(), exThrow:=False)
            End Try


            ' The main log is reopened so that code running after the form closes still has an
            ' open log.
            Call LogFileOpen(m_Instance.LogFileName)

        End If
    End Sub
#End Region

End Class
