' Picks and later removes the application's splash screen based on option values read through
' IniGet, and handles every exception that reaches the application's UnhandledException event. The
' show and remove routines test the same three options in the same order. As long as those values
' don't change between the two calls, the form that is closed is the one that was opened. Every
' splash action is skipped when gbRunningCommandLine is set. The exception handler closes the busy
' form, sorts the error by its message, logs and reports it, ends the splash, cleans up Word temp
' files, offers to delete the log, and then ends the process.
Imports Microsoft.VisualBasic.ApplicationServices
Namespace My
    Partial Friend Class MyApplication

        Friend Sub jnShowSplashScreen()
            '--- If the splash screen is disabled for this product then don't show it.
            ' IMPORTANT this flag must have been set before calling this routine
            Dim strProdId As String
            ' The product id found from gProductShortName is the key for every IniGet lookup
            ' below.
            strProdId = jnCommon().ProductName(gProductShortName)
            With jnCommon()
                ' The options are tested in order, and the first one whose value is an empty
                ' string decides the splash form. The later options are only read if the earlier
                ' ones are non-empty.
                If .IniGet(strProdId, .msSECTION_OPTIONS, .mnOPTION_UNIFIED_SHOW_SPLASH_SCREEN) = "" Then
                    If Not gbRunningCommandLine Then .LoadComplete(frmSplash, .LOAD_LOGO_ONLY)
                ElseIf .IniGet(strProdId, .msSECTION_OPTIONS, .mnOPTION_UNIFIED_SPLASH_SCREEN_SHOW_CONSOLIDATED) = "" Then
                    If Not gbRunningCommandLine Then .LoadComplete(frmSplashConsolidated, .LOAD_LOGO_ONLY)
                ElseIf .IniGet(strProdId, .msSECTION_OPTIONS, .mnOPTION_UNIFIED_SPLASH_SCREEN_EXTERNAL) = "" Then
                    ' The external option and the final fallback both call AppSplash500, so they
                    ' behave the same.
                    If Not gbRunningCommandLine Then .AppSplash500()
                Else
                    If Not gbRunningCommandLine Then .AppSplash500()
                End If
            End With
        End Sub

        ''' <summary>
        ''' Repeats the option order of jnShowSplashScreen, so that each branch closes what the
        ''' matching show branch opened.
        ''' </summary>
        Public Sub jnRemoveSplashScreen()
            Dim strProdId As String
            Dim cmn As Report_Runner.modCommon = jnCommon()
            strProdId = jnCommon().ProductName(gProductShortName)
            With cmn
                If .IniGet(strProdId, .msSECTION_OPTIONS, .mnOPTION_UNIFIED_SHOW_SPLASH_SCREEN) = "" Then
                    ' Each form is closed with CloseComplete before it is unloaded. Both steps are
                    ' skipped in command-line runs.
                    If Not gbRunningCommandLine Then .CloseComplete(frmSplash, .LOAD_LOGO_ONLY)
                    ' Watch for a command line argument of AutoRun before exiting form
                    If Not gbRunningCommandLine Then Unload(frmSplash)
                ElseIf .IniGet(strProdId, .msSECTION_OPTIONS, .mnOPTION_UNIFIED_SPLASH_SCREEN_SHOW_CONSOLIDATED) = "" Then
                    If Not gbRunningCommandLine Then .CloseComplete(frmSplashConsolidated, .LOAD_LOGO_ONLY)
                    If Not gbRunningCommandLine Then Unload(frmSplashConsolidated)
                ElseIf .IniGet(strProdId, .msSECTION_OPTIONS, .mnOPTION_UNIFIED_SPLASH_SCREEN_EXTERNAL) = "" Then
                    If Not gbRunningCommandLine Then .RemoveAppSpash()
                Else
                    If Not gbRunningCommandLine Then .RemoveAppSpash()
                End If
            End With
        End Sub

        ''' <summary>
        ''' Handles exceptions that nothing else caught, and always ends the application with End.
        ''' Each stage sits in its own Try, so a failure in one stage still lets the later stages
        ''' run.
        ''' </summary>
        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException

            ' Set first, so the log is flagged as containing an error before any of the reporting
            ' below can fail.
            gDeleteLogFileIfNoErrors = False

            Try

                ' Runs only while the busy form is still open. A failure here is swallowed so the
                ' classification below still runs.
                If ReportRunner.jnGlob.m_frmBusyPleaseWait IsNot Nothing Then

                    If jnCommon.gbShowAdvancedDeveloperToolsInUnifiedMenu = True Then
                        ' The full exception text, stack included, is shown only when the advanced
                        ' developer tools are enabled.
                        MsgBox(e.Exception.ToString())
                    End If

                    ' if there's a seg fault in the actual report run it remains on the screen...close it and clear our locks
                    ReportRunner.jnGlob.m_frmBusyPleaseWait.Close()
                    ' Lets the close of the busy form be processed before the handler goes on.
                    Application.DoEvents()
                End If
            Catch ex As Exception

            End Try

            Try
                ' InStr returning 1 means the message begins with the segmentation-fault text.
                ' That case only shows a dialog, and only when no command line is present and
                ' developer tools are enabled.
                If 1 = InStr(e.Exception.Message, jnCommon().msSTR_SEGMENTATION_FAULT) Then
                    If jnCommon().CommandLinePresent() = False Then

                        If jnCommon().gbShowAdvancedDeveloperToolsInUnifiedMenu = True Then
                            MsgBox("An unexpected error occured. Please shut all other applications on your computer. If the problem persists, please contact the support team at support@customer.example.  You will likely need to restart your computer" & vbCrLf & " Also make sure your PATH variable is set to C:\RRWIN30 (Or wherever RR is installed.  See here for more details: https://faq.vendor.example/index.php?View=entry&EntryID=193", MsgBoxStyle.Critical)
                        End If

                    End If
                ElseIf jnCommon().jnRRCheck(e.Exception.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name, e.Exception.ToString) Then

                    ' Builds the text that is reported and logged: the undefined-sub marker, a
                    ' vertical bar, the double SQL comment characters, and then the exception
                    ' message.
                    Dim strSubError As String = jnCommon().msSTR_SUB_UNDEFINED & jnCommon().msSTR_VERTICAL_BAR & jnCommon().msSTR_SQL_COMMENT_CHAR_DOUBLE & e.Exception.Message

                    ' Messages that already begin with the undefined-sub marker take no action in
                    ' this block.
                    If 1 = InStr(e.Exception.Message, jnCommon().msSTR_SUB_UNDEFINED) Then

                    ElseIf jnCommon().jnRRCheck(e.Exception.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name, e.Exception.ToString) Then

                        If jnCommon().CommandLinePresent() = False Then
                            jnCommon().MsgInfo("There was a problem with Report Runner. Please hit CONTINUE if Report Runner asks you to continue the error.  " & vbNewLine & _
                                               "This problem is of interest to the person who sold you this software-to figure out why Report Runner does this." & vbNewLine & _
                                               "Send this email to the seller ." & vbNewLine & _
                                               "The error was: " & ControlChars.NewLine & ControlChars.NewLine & strSubError, MsgBoxStyle.Exclamation, , True)
                        End If

                    Else

                        Dim strMod As String = ""

                        ' Walks the modules loaded in this process to find the product's own
                        ' binaries and their version information.
                        Dim procs As System.Diagnostics.ProcessModuleCollection = System.Diagnostics.Process.GetCurrentProcess().Modules
                        Dim proc As System.Diagnostics.ProcessModule
                        For Each proc In procs
                            Try
                                strMod = proc.FileName
                                ' InStr returns a position, or 0 when there is no match. Or
                                ' combines these results as integers, so any nonzero result counts
                                ' as true. A path therefore qualifies if any of the four markers
                                ' appears anywhere in its upper-cased form.
                                If InStr(jnCommon().StringUpper(strMod), jnCommon().msSTR_RRS) _
                                Or InStr(jnCommon().StringUpper(strMod), jnCommon().msSTR_RRWIN) _
                                Or InStr(jnCommon().StringUpper(strMod), jnCommon().msSTR_CDCM) _
                                Or InStr(jnCommon().StringUpper(strMod), jnCommon().msSTR_REPORT_RUNNER_UNIFIED) Then
                                    Dim vi As System.Diagnostics.FileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(strMod)
                                    ' see if updates enabled
                                    If 1 = InStr(vi.ProductVersion, ReportRunner.jnGlob.jnIniGet(jnCommon().msSTR_PRODUCT, jnCommon().msSECTION_OPTIONS, jnCommon().mnOPTION_ENABLE_CHECK_FOR_UPDATES)) Then
                                        MsgBox("Your current version of Report Runner is out of date. Continuing will cause problems.  You must use the 'Help/Check for Update' menu from the program, then install the update.  Once that program has completed, go to the Dock icon and quit, then re-run Report Runner.    Click 'Cancel' now to NOT continue and update Report Runner.", MsgBoxStyle.OkCancel)
                                    End If

                                End If
                            Catch ex1 As Exception
                                ' A module that can't be read is skipped. Its error is shown only
                                ' when DEBUGGING is set.
                                If ReportRunner.DEBUGGING Then
                                    jnCommon().MsgInfo("Error = " & ex1.Message & "file name = " & strMod)
                                End If
                            End Try
                        Next proc

                        '--- important you turn off jnLogEvent for running automatically otherwise lots of problems and log files
                        jnCommon().jnLogEvent2008(strSubError)
                        ' The error is logged in every case, but the dialog appears only in
                        ' interactive runs with developer tools enabled.
                        If jnCommon().CommandLinePresent() = False Then

                            If jnCommon().gbShowAdvancedDeveloperToolsInUnifiedMenu = True Then
                                MsgBox("There was a problem with Report Runner. Please hit CONTINUE if Report Runner asks you to continue the error." & vbNewLine & _
                                       "We need more information.  Press Ctrl-C (for Cut) now.   " & vbNewLine & _
                                       "The error was: " & ControlChars.NewLine & ControlChars.NewLine & strSubError & vbCrLf & vbCrLf & _
                                       "Send this email to support@vendor.example AND use 'Edit | Paste' in the Subject line. Then send it the SPECIFIC reports you were running." _
                                       , MsgBoxStyle.Exclamation)
                            End If

                        End If


                    End If
                Else
                    ' someone else's error we can't do anything\fix with
                End If
            Catch

            End Try
            ' Runs after both error branches, in its own Try, so the splash screen is ended
            ' whichever branch ran.
            Try
                ' Has its own Try so that a failure here doesn't stop the Word cleanup or the log
                ' prompt.
                jnCommon().jnEndSplashScreen()
            Catch
            End Try
            Try

                jnCommon().jnLogEvent2008("CLOSING open word temp files opened from within me process If possible jnCommon().MySplashScreenTitleBar()")
                ' If this cleanup throws, the Catch logs the failure and calls End at once. That
                ' skips the log prompt and the stream close.
                If jnCommon().jnCleanupWordTemp() = False Then
                Else
                End If
            Catch
                '--- app won't run any later so just die
                jnCommon().jnLogEvent2008("ending application")
                End
            End Try
            ' Passes the event arguments' text to the prompt that asks whether to delete the log.
            jnCommon().PromptYesNoToDeleteLog2018(e.ToString, True)
            Try
                ' Closed last, after the log prompt. Any error is ignored because End follows
                ' directly.
                jnCommon().gStream.Close()
            Catch
            End Try
            End
        End Sub


    End Class
End Namespace
