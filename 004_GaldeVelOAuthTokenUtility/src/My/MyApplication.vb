' Decides at launch, from the command line, whether the utility opens its debug window or fetches
' an access token without one. The startup handler joins the arguments into one string and pulls
' four values out of it. It checks the environment, then either preloads frmDebugTokens with the
' config text and log path, or builds a kkClassTokens from JSON values and waits for its token
' request. Outcomes go to the process exit code and the named log file. Option Compare Text makes
' the = string tests here case-insensitive.
Option Compare Text

Namespace My
    Partial Friend Class MyApplication

        ''' <summary>
        ''' OnCreateMainForm reads this; both of its choices open frmDebugTokens, the program's one window.
        ''' </summary>
        Public bShowForm As Boolean = True

        ''' <summary>
        ''' This handler waits for the token request to finish before it returns to its caller.
        ''' </summary>
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            Dim strStartupArg As String
            Dim strOptionalArg As String
            Dim strWhichStartupArg As String
            Dim strProjectCode As String
            Dim strLogFileName As String
            Dim strRetVal As String
            Dim strRetValCode As String
            Dim strErrorText As String
            Dim strMessage As String
            Dim intFor As Integer

            Dim k As kkClassTokens

            ' Starts at 1; failures below set 2 to 5, and only a successful token request sets 0,
            ' so a run that reaches neither keeps 1.
            Environment.ExitCode = 1

            strStartupArg = ""
            strOptionalArg = ""
            strWhichStartupArg = ""
            strProjectCode = ""
            strLogFileName = ""
            strRetVal = ""

            ' With no arguments the window opens as usual and none of the parsing or checks run.
            If e.CommandLine.Count = 0 Then
                bShowForm = True
            Else
                For intFor = 0 To e.CommandLine.Count - 1
                    ' Each argument is trimmed and appended, so the lookups below read one string
                    ' however the shell split it.
                    strStartupArg = strStartupArg & Trim(e.CommandLine(intFor)) & ""
                Next
                strStartupArg = Trim(strStartupArg)

                strOptionalArg = kkutil.GetCommandLineValue(strStartupArg, "")
                strWhichStartupArg = kkutil.GetCommandLineValue(strStartupArg, "")
                strProjectCode = kkutil.GetCommandLineValue(strStartupArg, "")
                strLogFileName = kkutil.GetCommandLineValue(strStartupArg, "")
                strRetVal = ""

                ' Supplies a default log name when none was passed.
                If strLogFileName = "" Then
                    strLogFileName = ""
                End If

                ' check that the helper can run before doing anything else
                strRetValCode = UCase(strWhichStartupArg)
                ' Both branches check the environment before any work: the first shows a message
                ' box and exits with 2, the second only logs and exits with 3; e.Cancel ends the
                ' application instead of creating the main form.
                If strRetValCode = UCase("") Then
                    If Not kkutil.IsEnvironmentReady() Then
                        strErrorText = kkutil.GetEnvironmentDescription()
                        strMessage = "" & String.Format("", strErrorText) & ""
                        MessageBox.Show(strMessage, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Environment.ExitCode = 2
                        kkutil.ConfigAddToLogFile(strLogFileName, "" & strMessage)
                        e.Cancel = True
                        Exit Sub
                    End If
                ElseIf strRetValCode = UCase("") AndAlso Not kkutil.IsEnvironmentReady() Then
                    strErrorText = kkutil.GetEnvironmentDescription()
                    strMessage = "" & String.Format("", strErrorText) & ""
                    Environment.ExitCode = 3
                    kkutil.ConfigAddToLogFile(strLogFileName, "" & strMessage)
                    e.Cancel = True
                    Exit Sub
                End If

                strRetValCode = UCase(strWhichStartupArg)
                If strRetValCode = UCase("") Then
                    ' run as the manual auth helper
                    bShowForm = True
                    kkutil.ConfigAddToLogFile(strLogFileName, "")
                    ' Filled in before OnCreateMainForm runs, so the window opens already holding
                    ' the passed config text and log path.
                    My.Forms.frmDebugTokens.txtConfigJson.Text = strOptionalArg
                    My.Forms.frmDebugTokens.strLogFileName = strLogFileName
                ElseIf strRetValCode = "" Then
                    ' get an access token
                    bShowForm = False
                    kkutil.ConfigAddToLogFile(strLogFileName, "")
                    kkutil.ConfigAddToLogFile(strLogFileName, "" & strProjectCode)
                    ' Looks up the project code in the config JSON with some characters replaced;
                    ' the result selects which entry the four constructor values below are read
                    ' from, and an empty result ends with code 4.
                    strRetVal = kkutil.GetJsonValue(Replace(strOptionalArg, "", ""), "", strProjectCode, "")
                    If strRetVal = "" Then
                        Environment.ExitCode = 4
                        kkutil.ConfigAddToLogFile(strLogFileName, "" & Replace(strOptionalArg, "", "") & "")
                        e.Cancel = True
                        Exit Sub
                    End If

                    k = New kkClassTokens(kkutil.GetJsonValue(strOptionalArg, strRetVal, "", ""), kkutil.GetJsonValue(strOptionalArg, strRetVal, "", ""), kkutil.GetJsonValue(strOptionalArg, strRetVal, "", ""), kkutil.GetJsonValue(strOptionalArg, strRetVal, "", ""), strProjectCode, strRetVal)

                    ' Task.Run moves the async call off the startup thread and GetResult blocks
                    ' until it finishes; on False, code 5 is set and the object's last error is
                    ' logged before it is disposed.
                    If Not System.Threading.Tasks.Task.Run(Function() k.GetAccessTokenFromEXEAsync()).GetAwaiter().GetResult() Then
                        Environment.ExitCode = 5
                        kkutil.ConfigAddToLogFile(strLogFileName, "" & k._LastError)
                        If k IsNot Nothing Then
                            k.Dispose()
                            k = Nothing
                        End If
                        Exit Sub
                    End If

                    ' Disposed before code 0 is recorded, so success is reported only after
                    ' cleanup.
                    If k IsNot Nothing Then
                        k.Dispose()
                        k = Nothing
                    End If

                    Environment.ExitCode = 0
                    kkutil.ConfigAddToLogFile(strLogFileName, "" & strProjectCode)
                    kkutil.ConfigAddToLogFile(strLogFileName, "")
                End If
            End If

        End Sub
    End Class
End Namespace
