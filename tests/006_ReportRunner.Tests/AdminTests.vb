Imports System.IO
Imports System.Reflection
Imports Report_Runner
Imports Xunit

' The Master console's and the admin screens' jobs through the program's own code, each from the first line behind its
' licence check: the enterprise users file edited in the file editor under its lock (the console's Define Users), a
' viewer option saved by Options and Settings and there when the window opens again, the global monitoring dashboard
' colouring an overdue and a stuck report and sending the stuck one's SMS alert through the Twilio package to the
' local stand-in (stubs/TwilioServer), and the SMS sender's failure. Most members are Friend or Private: they are
' reached by name.
Public Class AdminTests

    ''' <summary>
    ''' The program's assembly, found through a type the tests can name, so that its Friend and
    ''' Private types can be looked up by their full names with GetType.
    ''' </summary>
    Private Shared ReadOnly Program As Assembly = GetType(jnClassTwilio).Assembly


    ''' <summary>
    ''' Looks the method up by name on the target's own runtime type and calls it with the given
    ''' arguments. GetMethod gives Nothing for a name it cannot find, so a renamed handler ends here
    ''' with a NullReferenceException rather than a failed assertion.
    ''' </summary>
    Private Shared Function Invoke(ByVal target As Object, ByVal name As String, ParamArray args As Object()) As Object
        Return target.GetType().GetMethod(name, AnyMember).Invoke(target, args)
    End Function

    ''' <summary>
    ''' Fields of the My.MyApplication class. They are read and written on the object that
    ''' TheApplication returns.
    ''' </summary>
    Private Shared Function ApplicationField(ByVal name As String) As FieldInfo
        Return Program.GetType("Report_Runner.My.MyApplication").GetField(name, AnyMember)
    End Function

    ''' <summary>
    ''' Reads the Application property of My.MyProject with no target object, so the property is
    ''' Shared. This gives the one application object whose fields ApplicationField sets.
    ''' </summary>
    Private Shared Function TheApplication() As Object
        Return Program.GetType("Report_Runner.My.MyProject").GetProperty("Application", AnyMember).GetValue(Nothing)
    End Function

    ''' <summary>Points the program's settings file at a new file holding the [Twilio] settings.</summary>
    Private Shared Sub TwilioSettings(ByVal folder As String, ByVal url As String)
        ' The settings file is written into the test's own folder, so each test starts from a
        ' fresh file and reads nothing left by an earlier run.
        Dim settings As String = Path.Combine(folder, "ReportRunner.ini")
        ' One [Twilio] section with the account SID, auth token, sender number and the URL the SMS
        ' is posted to. The dashboard test finds the SID and the sender number again in the record
        ' the server writes.
        File.WriteAllLines(settings, {"[Twilio]", "SID=AC0123456789abcdef0123456789abcdef", "AUTH=secret", "PHONE=+15550100100", "URL=" & url})
        ' The program reads its custom settings from the path in this shared field, so setting it
        ' redirects every later settings read. Each test that calls this clears the field back to
        ' "" in its Finally block.
        Program.GetType("Report_Runner.ReportRunner").GetField("str_JNRR_Custom_INI_Path", AnyMember).SetValue(Nothing, settings)
    End Sub

    ''' <summary>The SMS stand-in (stubs/TwilioServer), built with the suite.</summary>
    Private Shared ReadOnly TwilioServerProgram As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory,
                                                                                         "..", "..", "..", "..", "..", "stubs", "TwilioServer", "bin", "Debug", "net48", "TwilioServer.exe"))

    <Fact>
    Public Sub DefineUsers_OpensTheUsersFileInTheEditorAndKeepsItsChanges()
        Dim folder As String = NewFolder("admin")
        Dim usersFile As String = Path.Combine(folder, "Users.xml")
        ' The file starts with one User element. The final assertion expects exactly this text
        ' with one more element inserted.
        File.WriteAllText(usersFile, "<Users><User Login=""alice"" /></Users>")
        ' The editor the console opens the file with: here one that adds a user and saves.
        Dim editor As String = Path.Combine(folder, "editor.sh")
        ' A shell script that runs sed on the file named by its first argument. It inserts a
        ' second User element before the closing tag and saves in place, so the test can see both
        ' that the console passed the users file to the editor and that the change was kept.
        File.WriteAllText(editor, "#!/bin/sh" & vbLf & "sed -i 's#</Users>#<User Login=""bob"" /></Users>#' ""$1""" & vbLf)
        ' chmod makes the script executable. WaitForExit makes sure this is done before the
        ' console tries to run the script.
        Process.Start("chmod", "+x """ & editor & """").WaitForExit()
        ' VISUAL is cleared so that only EDITOR names an editor for this run.
        Environment.SetEnvironmentVariable("VISUAL", Nothing)
        Environment.SetEnvironmentVariable("EDITOR", editor)
        ' The console opens the file named in this application field. The field is reset to "" in
        ' the Finally block so later tests do not see this folder's file.
        ApplicationField("gViewerEnterpriseUsersFile").SetValue(TheApplication(), usersFile)

        Try
            Using console As Windows.Forms.Form = NewWindow("frmMAINMireNiaMaster")
                ' The click handler is called directly, with the form as sender. The assertion
                ' after the Using block reads the file at once, so the test expects the handler to
                ' return only after the editor has exited.
                Invoke(console, "ButtonItemAdminDefineUsers_Click", console, EventArgs.Empty)
            End Using
        Finally
            ' Both settings are reset even when the handler throws, because the environment and
            ' the shared application field outlive this test.
            Environment.SetEnvironmentVariable("EDITOR", Nothing)
            ApplicationField("gViewerEnterpriseUsersFile").SetValue(TheApplication(), "")
        End Try

        ' Trim drops any trailing newline that sed leaves. The expected text is the original
        ' element with the second user inserted before </Users>.
        Assert.Equal("<Users><User Login=""alice"" /><User Login=""bob"" /></Users>", File.ReadAllText(usersFile).Trim())
    End Sub

    <Fact>
    Public Sub ViewerOption_SavedByOK_IsThereWhenTheWindowOpensAgain_AndItsSecretsAreNotStoredAsTyped()
        ' Random values, so any match can only come from this run's save and not from values
        ' stored by earlier runs.
        Dim userID As String = "user-" & Guid.NewGuid().ToString("N")
        Dim secret As String = "pw-" & Guid.NewGuid().ToString("N")
        ' Three password boxes, all given the same secret. Each is checked both in the store and
        ' in the reopened window.
        Dim boxes As String() = {"TextBoxZentalinPassword", "TextBoxWebPassword", "TextBoxNetDocumentsClientSecret"}
        ' The window's shared mode field is set to 0 for the test and put back to 1 in the Finally
        ' block, so later tests see that value.
        Program.GetType("Report_Runner.CRViewer+Environment").GetField("gnOptionsAndSettingsMode", AnyMember).SetValue(Nothing, 0)
        Try
            Using options As Windows.Forms.Form = NewWindow("frmOptionsAndSettings")
                ' Show raises the form's Load first, so the values typed below are the ones the OK
                ' handler sees.
                options.Show()
                Member(options, "TextBoxZentalinUserID").Text = userID
                For Each box As String In boxes
                    Member(options, box).Text = secret
                Next
                ' The OK handler is invoked directly with the form as sender, as a click would
                ' call it, and saves the values.
                Invoke(options, "JnButtonOK_Click", options, EventArgs.Empty)
            End Using

            ' The settings are read from the application name the form exposes as a shared
            ' property, so the test looks in the same store the form wrote to.
            Dim store As String = CStr(Program.GetType("Report_Runner.frmOptionsAndSettings").GetProperty("strSettingsApplication", AnyMember).GetValue(Nothing))
            ' The three stored password values, under the section and key names shown here. None
            ' may equal the typed secret, so the store must hold them in some other form than the
            ' typed text.
            Assert.DoesNotContain(secret, {GetSetting(store, "Online", "ZentalinPassword"), GetSetting(store, "Online", "LEOPassword"), GetSetting(store, "NetDocuments", "Client Secret")})

            ' A second, new instance of the window must load the values again. This shows the save
            ' reached the store and not only the first window's controls.
            Using options As Windows.Forms.Form = NewWindow("frmOptionsAndSettings")
                options.Show()
                Assert.Equal(userID, CStr(Member(options, "TextBoxZentalinUserID").Text))
                ' Each box must show the typed secret again, so whatever form the secret is stored
                ' in is turned back into the typed text when the window loads.
                Assert.Equal({secret, secret, secret}, boxes.Select(Function(box) CStr(Member(options, box).Text)).ToArray())
                options.Close()
            End Using
        Finally
            Program.GetType("Report_Runner.CRViewer+Environment").GetField("gnOptionsAndSettingsMode", AnyMember).SetValue(Nothing, 1)
        End Try
    End Sub

    <Fact>
    Public Sub Dashboard_ColoursOverdueAndStuckReports_AndSendsTheStuckOnesAlert()
        Dim folder As String = NewFolder("admin")
        ' A free local port for the SMS server started below.
        Dim port As Integer = FreePort()
        Dim record As String = Path.Combine(folder, "sms.txt")
        ' The server runs under mono, with the port and the record file as its arguments.
        ' UseShellExecute is False so the program is started directly.
        Using server As Process = Process.Start(New ProcessStartInfo("mono", """" & TwilioServerProgram & """ " & port & " """ & record & """") With {.UseShellExecute = False})
            Try
                ' Waits until the server accepts connections, so the alert's post is not refused.
                WaitForPort(port)
                ' The settings point the SMS sender at the server's local URL.
                TwilioSettings(folder, "http://127.0.0.1:" & port & "/")
                Dim running As New DataTable
                ' Columns.Add with only a name makes String columns, so the dates below are stored
                ' as their text.
                For Each column As String In {"wrmReportFileName", "wrmDateTimeStart", "wrmDateTimeLastUpdated", "wrmSessionID", "wrmUserID", "wrmLogFileData"}
                    running.Columns.Add(column)
                Next
                ' Rows of three ages: started 20, 500 and 2000 seconds ago, last updated 10, 400
                ' and 1000 seconds ago. The expected colours white, goldenrod and red mean the
                ' dashboard's overdue limit lies between the first and second rows' ages, and its
                ' stuck limit between the second and third rows' ages.
                running.Rows.Add("Fresh.rpt", Now.AddSeconds(-20), Now.AddSeconds(-10), "S1", "alice", "")
                running.Rows.Add("Overdue.rpt", Now.AddSeconds(-500), Now.AddSeconds(-400), "S2", "alice", "")
                running.Rows.Add("Stuck.rpt", Now.AddSeconds(-2000), Now.AddSeconds(-1000), "S3", "alice", "")

                Using dashboard As Windows.Forms.Form = NewWindow("frmMireNiaAdminGMDashboard")
                    ' The timer is turned off so it cannot fire during the test.
                    Member(dashboard, "Timer1").Enabled = False
                    Dim grid As Windows.Forms.DataGridView = CType(Member(dashboard, "DataGridViewXReportList"), Windows.Forms.DataGridView)
                    ' Show creates the grid's handle and lays it out, which DrawToBitmap and
                    ' GetCellDisplayRectangle need in order to give real rectangles.
                    dashboard.Show()
                    grid.DataSource = running
                    ' Clearing the selection keeps the selection colour off the sampled cells.
                    grid.ClearSelection()
                    ' The number is typed with punctuation. The server's record shows it as
                    ' 5550100199: digits only, with no country code.
                    Member(dashboard, "TextBoxXVerifyPhoneOrEmail").Text = "(555) 010-0199"

                    Dim colours As New List(Of Integer)
                    ' The colours are read from the grid's painted image: the centre pixel of each
                    ' row's Status cell, a column the bound table does not hold.
                    Using picture As New Drawing.Bitmap(grid.Width, grid.Height)
                        grid.DrawToBitmap(picture, New Drawing.Rectangle(0, 0, grid.Width, grid.Height))
                        For row As Integer = 0 To 2
                            Dim cell As Drawing.Rectangle = grid.GetCellDisplayRectangle(grid.Columns("Status").Index, row, False)
                            ' For a cell at X 100 with width 81, the pixel sampled is at X 140
                            ' (integer division), clear of the cell borders.
                            colours.Add(picture.GetPixel(cell.X + cell.Width \ 2, cell.Y + cell.Height \ 2).ToArgb())
                        Next
                    End Using
                    ' ToArgb compares full colour values. White for the first row means a fresh
                    ' report gets no warning colour.
                    Assert.Equal({Drawing.Color.White.ToArgb(), Drawing.Color.Goldenrod.ToArgb(), Drawing.Color.Red.ToArgb()}, colours.ToArray())

                    ' The check is called directly rather than from the timer. It follows the
                    ' paint above, as the dashboard's refresh does.
                    Invoke(dashboard, "CheckForSMSRedAlert")
                    dashboard.Close()
                End Using

                ' The stand-in's record: time, account, to, from, body.
                Dim sent As String() = Assert.Single(File.ReadAllLines(record)).Split(ControlChars.Tab)
                ' Skip(1) drops the time. The rest is the SID from the settings, the typed number
                ' reduced to digits, the sender number from the settings, and the message body.
                Assert.Equal({"AC0123456789abcdef0123456789abcdef", "5550100199", "+15550100100", "Automated SMS Alert"}, sent.Skip(1).ToArray())
            Finally
                ' The server is killed even when an assertion fails, so neither the process nor
                ' its port outlives the test.
                server.Kill()
                ' Clears the settings path that TwilioSettings set.
                Program.GetType("Report_Runner.ReportRunner").GetField("str_JNRR_Custom_INI_Path", AnyMember).SetValue(Nothing, "")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub GlobalOption_CheckBoxSaved_IsCheckedWhenTheWindowOpensAgain()
        Using options As Windows.Forms.Form = NewWindow("frmOptionsAndSettings")
            options.Show()
            Member(options, "chkShowReportPackingList").Checked = True
            ' SaveGlobalOptions is called directly, without OK, and closing the window afterwards
            ' must keep what it saved.
            Invoke(options, "SaveGlobalOptions")
            options.Close()
        End Using
        Try
            Using options As Windows.Forms.Form = NewWindow("frmOptionsAndSettings")
                options.Show()
                ' A new instance must show the box checked, read back from the stored global
                ' options.
                Assert.True(CBool(Member(options, "chkShowReportPackingList").Checked))
                ' The caption is checked too, so the box found by name is the expected option.
                Assert.Equal("Show the report packing list", CStr(Member(options, "chkShowReportPackingList").Text))
                options.Close()
            End Using
        Finally
            ' Opens the window once more and saves the box unchecked, so the stored option is off
            ' again for other tests and later runs.
            Using options As Windows.Forms.Form = NewWindow("frmOptionsAndSettings")
                options.Show()
                Member(options, "chkShowReportPackingList").Checked = False
                Invoke(options, "SaveGlobalOptions")
                options.Close()
            End Using
        End Try
    End Sub

    <Fact>
    Public Sub Dashboard_StuckSessionWhoseIDIsPartOfAnAlertedOne_GetsItsOwnAlert()
        Dim folder As String = NewFolder("admin")
        Dim port As Integer = FreePort()
        Dim record As String = Path.Combine(folder, "sms.txt")
        Using server As Process = Process.Start(New ProcessStartInfo("mono", """" & TwilioServerProgram & """ " & port & " """ & record & """") With {.UseShellExecute = False})
            Try
                WaitForPort(port)
                TwilioSettings(folder, "http://127.0.0.1:" & port & "/")
                Dim running As New DataTable
                For Each column As String In {"wrmReportFileName", "wrmDateTimeStart", "wrmDateTimeLastUpdated", "wrmSessionID", "wrmUserID", "wrmLogFileData"}
                    running.Columns.Add(column)
                Next
                ' The first stuck row has session ID "12".
                running.Rows.Add("Stuck.rpt", Now.AddSeconds(-2000), Now.AddSeconds(-1000), "12", "alice", "")

                Using dashboard As Windows.Forms.Form = NewWindow("frmMireNiaAdminGMDashboard")
                    Member(dashboard, "Timer1").Enabled = False
                    Dim grid As Windows.Forms.DataGridView = CType(Member(dashboard, "DataGridViewXReportList"), Windows.Forms.DataGridView)
                    dashboard.Show()
                    grid.DataSource = running
                    Member(dashboard, "TextBoxXVerifyPhoneOrEmail").Text = "(555) 010-0199"
                    ' Each check follows a paint of the grid, as the dashboard's refresh does.
                    For Each session As String In {"", "1"}
                        If session <> "" Then running.Rows.Add("AlsoStuck.rpt", Now.AddSeconds(-2000), Now.AddSeconds(-1000), session, "alice", "")
                        Using picture As New Drawing.Bitmap(grid.Width, grid.Height)
                            grid.DrawToBitmap(picture, New Drawing.Rectangle(0, 0, grid.Width, grid.Height))
                        End Using
                        Invoke(dashboard, "CheckForSMSRedAlert")
                    Next
                    dashboard.Close()
                End Using

                ' Exactly two lines: if session 12 were alerted again on the second pass there
                ' would be three, and if session 1 were taken as already alerted there would be
                ' one.
                Assert.Equal(2, File.ReadAllLines(record).Length)
            Finally
                server.Kill()
                Program.GetType("Report_Runner.ReportRunner").GetField("str_JNRR_Custom_INI_Path", AnyMember).SetValue(Nothing, "")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Sms_ToAServerThatCannotBeReached_ReportsFailure()
        Dim folder As String = NewFolder("admin")
        ' Nothing listens on this free port, so the post cannot connect.
        TwilioSettings(folder, "http://127.0.0.1:" & FreePort() & "/")
        Try
            ' The sender is the shared Instance object, so the phone number and message set here
            ' stay on it after the test.
            Dim sender As jnClassTwilio = CType(Program.GetType("Report_Runner.jnClassTwilio").GetProperty("Instance", AnyMember).GetValue(Nothing), jnClassTwilio)
            sender._SMSToPhone = "5550100199"
            sender._SMSMessage = "Batch failed"

            ' SendSMSMessage must return False, not throw, when the connection fails.
            Assert.False(CBool(Invoke(sender, "SendSMSMessage")))
        Finally
            Program.GetType("Report_Runner.ReportRunner").GetField("str_JNRR_Custom_INI_Path", AnyMember).SetValue(Nothing, "")
        End Try
    End Sub

End Class
