' Handles the job form's test button: it logs the entered destination settings, then picks one of
' four branches by comparing the destination combo text with resource strings. One branch passes
' the entered address, ID, password and directory to FtpUploadTest.Run together with a file under
' the app data folder. Another fills a jnClassSharepointOnlineAnd2013 object, authorizes it and
' uploads the same file. A third runs an executable beside this one and waits for its exit code,
' and the last only logs and shows a message. The button caption is saved first and put back at
' the end, and all displayed and logged text comes from StringResources, with numeric choices from
' IntConstants.
Imports Singletons

Partial Public Class frmJob
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Runs synchronously on the UI thread, so the form neither repaints nor takes input until the
    ''' chosen branch returns. Each branch reports its outcome through a message box and the product
    ''' log, not a return value.
    ''' </summary>
    Private Sub JnButtonFTPTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonFTPOrSharepointOrTwitterTest.Click
        ' Kept so the caption can be restored at the end, after the temporary text set next has
        ' been shown during the test.
        Dim strCaption As String = Me.JnButtonFTPOrSharepointOrTwitterTest.Text
        Me.JnButtonFTPOrSharepointOrTwitterTest.Text = StringResources.GetString(444522)
        Me.JnButtonFTPOrSharepointOrTwitterTest.Enabled = IntConstants.GetFlag(109428) <> 0
        Me.TextBoxFTPOrSharepointAddress.Focus()
        ' Refresh repaints the button at once. Without it, the new caption and enabled state would
        ' not appear until the handler returned, because the work below blocks the message loop.
        Me.JnButtonFTPOrSharepointOrTwitterTest.Refresh()
        ' The destination, address, directory and ID are logged before any branch runs, so a
        ' failed test can be matched to its inputs.
        ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(444537) & Me.ComboBoxDestination.Text & StringResources.GetString(444554))
        ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(444587) & Me.TextBoxFTPOrSharepointAddress.Text)
        ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(444598) & Me.TextBoxFTPOrSharepointDirectory.Text)
        ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(444621) & Me.TextBoxFTPOrSharepointID.Text)
        ' The setting from jnGetJNRRSetting and the resource string are both lowercased before
        ' comparing, so case in the stored setting does not matter. The result only decides which
        ' of two log lines is written.
        If CompilerServices.Operators.CompareString(LCase(ReportRunner.jnGetJNRRSetting(StringResources.GetString(6725), StringResources.GetString(38571))), LCase(StringResources.GetString(38604)), IntConstants.GetFlag(109432) <> 0) = 0 Then
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(444630) & Me.TextBoxFTPOrSharepointPassword.Text)
        Else
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(444651))
        End If

        ' The combo text is captured once and compared in turn with four resource strings.
        ' CompareString returns 0 on a match, and its third argument, a flag, selects
        ' case-insensitive text comparison when nonzero. Text matching none of them goes straight
        ' to restoring the button.
        Dim strMode As String = Me.ComboBoxDestination.Text

        If CompilerServices.Operators.CompareString(strMode, StringResources.GetString(113550), IntConstants.GetFlag(109436) <> 0) = 0 Then
            ' Success or failure comes only from the Boolean result. The directory is trimmed for
            ' the call but shown untrimmed in the message. The local file is the app data folder
            ' joined with a resource string, the same path the next branch uploads.
            If FtpUploadTest.Run(Me.TextBoxFTPOrSharepointAddress.Text, Me.TextBoxFTPOrSharepointID.Text, Me.TextBoxFTPOrSharepointPassword.Text, Trim(Me.TextBoxFTPOrSharepointDirectory.Text), My.Application.gAppDataFolder & StringResources.GetString(444688), StringResources.GetString(444775), StringResources.GetString(444842)) Then
                jnFunctions.jnMsgBoxOKInformation(StringResources.GetString(444851) & Me.TextBoxFTPOrSharepointDirectory.Text & StringResources.GetString(445125))
            Else
                jnFunctions.jnMsgBoxOKWarningExclamation(StringResources.GetString(445257))
                ' The same text is both shown and logged, so the warning also reaches the log.
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(445257))
            End If
            ' Written after either outcome of the upload.
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(445360))

        ElseIf CompilerServices.Operators.CompareString(strMode, StringResources.GetString(418450), IntConstants.GetFlag(109440) <> 0) = 0 Then
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(445433))
            ' When the value from SharePointVersion matches this resource string, with case
            ' ignored through LCase, no connection is attempted and only log lines and an
            ' information message are produced.
            If CompilerServices.Operators.CompareString(LCase(SharePointVersion.GetValue()), LCase(StringResources.GetString(218103)), IntConstants.GetFlag(109444) <> 0) = 0 Then
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(445502))
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(445547))
                jnFunctions.jnMsgBoxOKInformation(StringResources.GetString(445729))
            Else
                ' The address, username and password are copied into this object up front, because
                ' both calls below receive the object rather than the text boxes.
                Dim objSharepoint As jnClassSharepointOnlineAnd2013 = New jnClassSharepointOnlineAnd2013()
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(445911))
                Try
                    objSharepoint.Address = Me.TextBoxFTPOrSharepointAddress.Text
                    objSharepoint.Username = Me.TextBoxFTPOrSharepointID.Text
                    objSharepoint.Password = Me.TextBoxFTPOrSharepointPassword.Text
                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(445978) & objSharepoint.Address)
                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(446011) & Me.TextBoxFTPOrSharepointDirectory.Text)
                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(446050) & objSharepoint.Username)
                    If CompilerServices.Operators.CompareString(LCase(ReportRunner.jnGetJNRRSetting(StringResources.GetString(6725), StringResources.GetString(38571))), LCase(StringResources.GetString(38604)), IntConstants.GetFlag(109448) <> 0) = 0 Then
                        ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(446081) & objSharepoint.Password)
                    Else
                        ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(446124))
                    End If
                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(446183) & My.Application.gAppDataFolder & StringResources.GetString(444688))
                    Try
                        ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(446236) & Me.TextBoxFTPOrSharepointDirectory.Text)
                        SharePointSignIn.Authorize(objSharepoint, Me.TextBoxFTPOrSharepointDirectory.Text)
                    Catch ex As Exception
                    End Try
                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(446321))
                    ' Any exception here or earlier in this Try jumps to the outer catch, which
                    ' logs and shows ex.Message. The success message therefore appears only when
                    ' Execute returns normally.
                    SharePointUploader.Execute(objSharepoint, Me.TextBoxFTPOrSharepointDirectory.Text, My.Application.gAppDataFolder & StringResources.GetString(444688), "")
                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(446374) & Me.TextBoxFTPOrSharepointDirectory.Text & StringResources.GetString(445125))
                    jnFunctions.jnMsgBoxOKInformation(StringResources.GetString(446684) & Me.TextBoxFTPOrSharepointDirectory.Text & StringResources.GetString(445125))
                Catch ex As Exception
                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(447000) & ex.Message)
                    jnFunctions.jnMsgBoxOKInformation(StringResources.GetString(447000) & ex.Message)
                End Try
                ' Drops the reference after either outcome.
                objSharepoint = Nothing
            End If
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(447150))

        ElseIf CompilerServices.Operators.CompareString(strMode, StringResources.GetString(418471), IntConstants.GetFlag(109452) <> 0) = 0 Then
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(447237))
            Try
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(447320))
                ' The executable is expected in the running application's folder, taken from
                ' Application.ExecutablePath and joined with a resource string.
                Dim strExePath As String = IO.Path.GetDirectoryName(Application.ExecutablePath) & StringResources.GetString(447452)
                ' The array size and each slot index come from IntConstants. Slots alternate
                ' between a resource string and a value from the form or application, and text box
                ' values are trimmed so stray spaces do not reach the child process.
                Dim args(IntConstants.GetFlag(109456) - 1) As String
                args(IntConstants.GetFlag(109460)) = StringResources.GetString(447565)
                args(IntConstants.GetFlag(109464)) = Trim(Me.TextBoxFTPOrSharepointAddress.Text)
                args(IntConstants.GetFlag(109468)) = StringResources.GetString(447588)
                args(IntConstants.GetFlag(109472)) = Trim(Me.TextBoxFTPOrSharepointID.Text)
                args(IntConstants.GetFlag(109476)) = StringResources.GetString(447611)
                args(IntConstants.GetFlag(109480)) = Trim(Me.TextBoxFTPOrSharepointDirectory.Text)
                args(IntConstants.GetFlag(109484)) = StringResources.GetString(447636)
                args(IntConstants.GetFlag(109488)) = My.Application.gAppDataFolder
                args(IntConstants.GetFlag(109492)) = StringResources.GetString(447675)
                args(IntConstants.GetFlag(109496)) = ReportRunner.strProductLogFileName
                ' PartsJoiner.Join turns the filled array into the single argument string that
                ' Process.Start takes.
                Dim strArguments As String = PartsJoiner.Join(args)

                ' The app data folder is passed to the child as an argument, so it is created
                ' first. CreateDirectory does nothing when the folder already exists.
                IO.Directory.CreateDirectory(My.Application.gAppDataFolder)
                Dim p As Process = Process.Start(strExePath, strArguments)
                ' WaitForExit blocks until the child ends. ExitCode is read before Close, because
                ' it cannot be read once the process handle is released.
                p.WaitForExit()
                Dim exitCode As Integer = p.ExitCode
                p.Close()
                p.Dispose()

                ' Only exit code 0 counts as success. Any other value, say 1, leads to the failure
                ' messages and an offer to rerun the executable without arguments.
                If exitCode = 0 Then
                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(446374) & Me.TextBoxFTPOrSharepointDirectory.Text & StringResources.GetString(445125))
                    jnFunctions.jnMsgBoxOKInformation(StringResources.GetString(446684) & Me.TextBoxFTPOrSharepointDirectory.Text & StringResources.GetString(445125))
                Else
                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(447788))
                    jnFunctions.jnMsgBoxOKInformation(StringResources.GetString(448036))
                    ' The dialog result is converted with CInt and compared with a flag value. On
                    ' a match, the executable is started with no arguments and waited on.
                    If CInt(jnFunctions.jnMsgBoxYesorNoQuestion(StringResources.GetString(448286) & strExePath & StringResources.GetString(448970))) = IntConstants.GetFlag(109500) Then
                        Try
                            IO.Directory.CreateDirectory(My.Application.gAppDataFolder)
                            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(449176) & strExePath)
                            Dim retryProcess As Process = Process.Start(strExePath)
                            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(449293))
                            retryProcess.WaitForExit()
                            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(449416))
                            retryProcess.Close()
                            retryProcess.Dispose()
                            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(449568))
                            ' After the rerun, values are read from an ini file in the application
                            ' folder if it exists. If the user agrees, three of them are copied
                            ' into the address, ID and directory boxes.
                            Dim strIniFile As String = My.Application.gAppFolder & StringResources.GetString(449726)
                            If IO.File.Exists(strIniFile) Then
                                If CInt(jnFunctions.jnMsgBoxYesorNoQuestion(StringResources.GetString(449747))) = IntConstants.GetFlag(109504) Then
                                    Me.TextBoxFTPOrSharepointAddress.Text = IniFileAccess.ReadValue(strIniFile, StringResources.GetString(449939), StringResources.GetString(449956), "")
                                    Me.TextBoxFTPOrSharepointID.Text = IniFileAccess.ReadValue(strIniFile, StringResources.GetString(449939), StringResources.GetString(449971), "")
                                    Me.TextBoxFTPOrSharepointDirectory.Text = IniFileAccess.ReadValue(strIniFile, StringResources.GetString(449939), StringResources.GetString(332229), "")
                                    jnFunctions.jnMsgBoxOKInformation(StringResources.GetString(449990))
                                End If
                                ' These writes run after either answer, overwriting four keys in
                                ' the same section with empty strings.
                                IniFileAccess.WriteValue(strIniFile, StringResources.GetString(449939), StringResources.GetString(449956), "")
                                IniFileAccess.WriteValue(strIniFile, StringResources.GetString(449939), StringResources.GetString(436018), "")
                                IniFileAccess.WriteValue(strIniFile, StringResources.GetString(449939), StringResources.GetString(9164), "")
                                IniFileAccess.WriteValue(strIniFile, StringResources.GetString(449939), StringResources.GetString(332229), "")
                            End If
                        Catch ex As Exception
                            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(450101) & ex.Message)
                            jnFunctions.jnMsgBoxOKWarningExclamation(StringResources.GetString(450241) & ex.Message)
                        End Try
                    End If
                End If
            Catch ex As Exception
                ' Failures to start the process, and anything else uncaught in this branch, are
                ' only logged, with no message box, unlike the inner retry catch.
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(450362) & ex.Message)
            End Try
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(450530))

        ElseIf CompilerServices.Operators.CompareString(strMode, StringResources.GetString(420707), IntConstants.GetFlag(109508) <> 0) = 0 Then
            ' This destination has no test: the branch only logs and shows an information message.
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(450633))
            jnFunctions.jnMsgBoxOKInformation(StringResources.GetString(450738))
        End If

        ' These two lines run only if no exception left the branches above. The SharePoint and
        ' process branches catch their own exceptions; an exception from FtpUploadTest.Run is not
        ' caught in this method.
        Me.JnButtonFTPOrSharepointOrTwitterTest.Text = strCaption
        Me.JnButtonFTPOrSharepointOrTwitterTest.Enabled = IntConstants.GetFlag(109512) <> 0
    End Sub

End Class
