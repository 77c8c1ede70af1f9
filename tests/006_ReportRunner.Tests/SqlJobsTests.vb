Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Report_Runner
Imports Xunit

' The SQL Server jobs of 006 against the SQL Server stand-in (stubs/SqlServer), each reached through the program's own
' setting for its connection and run from the first line behind its licence check: the Documentor's folder jobs writing
' their rows, the Master console's connection tests, the global monitoring tables and dashboard, and the enterprise
' viewer's XML files to SQL. Each test starts its own stand-in on a free port; what the stand-in received is read from
' its record file, one statement a line.
Public Class SqlJobsTests

    Private Shared ReadOnly Program As Assembly = GetType(jnClassTwilio).Assembly

    ''' <summary>A stand-in on a free port, its record file and the connection string that reaches it.</summary>
    Friend NotInheritable Class StandIn
        Implements IDisposable
        Friend ReadOnly Record As String = Path.Combine(NewFolder("sql"), "statements.txt")
        Friend ReadOnly ConnectionString As String
        Private ReadOnly _server As SqlServer.SqlServer

        Friend Sub New()
            Dim port As Integer = FreePort()
            _server = New SqlServer.SqlServer(port, Record)
            _server.Start()
            ConnectionString = "Server=127.0.0.1," & port & ";User ID=sa;Password=any;Connect Timeout=5"
        End Sub

        ''' <summary>The statements received so far.</summary>
        Friend Function Statements() As String()
            Return If(File.Exists(Record), File.ReadAllLines(Record), New String() {})
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            _server.Stop()
        End Sub
    End Class

    Private Shared Sub Invoke(ByVal target As Object, ByVal name As String)
        target.GetType().GetMethod(name, AnyMember).Invoke(target, {target, EventArgs.Empty})
    End Sub

    Private Shared ReadOnly Property Settings As Configuration.SettingsBase
        Get
            Return CType(Program.GetType("Report_Runner.My.MySettings").GetProperty("Default", AnyMember).GetValue(Nothing), Configuration.SettingsBase)
        End Get
    End Property

    ''' <summary>
    ''' Answers the dialogs a job opens, as a user does: a message box is read (its text added to the list) and answered
    ''' Yes where it asks, else closed; any other dialog (the folder dialog, a report's parameter list) is answered OK, the
    ''' folder dialog with the folder given.
    ''' </summary>
    Private Shared Function Answering(ByVal folderDialog As FolderBrowserDialog, ByVal folder As String, ByVal messages As List(Of String)) As Timer
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each open As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso f.Visible).ToArray()
                                       Dim text As FieldInfo = open.GetType().GetField("msgbox_text", AnyMember)
                                       If text IsNot Nothing Then
                                           messages.Add(CStr(text.GetValue(open)))
                                           Dim yes As Button = open.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = "Yes")
                                           If yes IsNot Nothing Then yes.PerformClick() Else open.Close()
                                       ElseIf folderDialog IsNot Nothing Then
                                           folderDialog.SelectedPath = folder
                                           open.DialogResult = DialogResult.OK
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Return timer
    End Function

    ''' <summary>A folder of two reports, one in a subfolder.</summary>
    Private Shared Function ReportsFolder() As String
        Dim folder As String = NewFolder("sqlreports")
        Dim sample As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..", "006_ReportRunner", "samples", "Sample.rpt"))
        File.Copy(sample, Path.Combine(folder, "Orders.rpt"))
        Directory.CreateDirectory(Path.Combine(folder, "Old"))
        File.Copy(sample, Path.Combine(folder, "Old", "Orders2019.rpt"))
        Return folder
    End Function

    ''' <summary>
    ''' Runs a Documentor ribbon job with the Documentor's connection settings pointed at the stand-in. The job saves the
    ''' settings, so they are put back and saved again after it.
    ''' </summary>
    Private Shared Function RunDocumentorJob(ByVal sql As StandIn, ByVal folder As String, ByVal ParamArray handlers As String()) As String()
        Dim names As String() = {"jnREPORTRUNNERCONNECTIONSTRING", "jnREPORTRUNNERDATABASEOWNER"}
        Dim earlier As Object() = names.Select(Function(n) Settings(n)).ToArray()
        Settings(names(0)) = sql.ConnectionString
        Settings(names(1)) = "dbo"
        Try
            Using documentor As Form = NewWindow("frmMAINDocumentor")
                Using answer As Timer = Answering(CType(Member(documentor, "FolderBrowserDialog1"), FolderBrowserDialog), folder, New List(Of String))
                    For Each handler As String In handlers
                        Invoke(documentor, handler)
                    Next
                End Using
            End Using
        Finally
            Settings(names(0)) = earlier(0)
            Settings(names(1)) = earlier(1)
            Settings.Save()
        End Try
        Return sql.Statements()
    End Function

    ''' <summary>The row the Documentor writes for each report of the folder (its rrDocumentor row).</summary>
    Private Shared Sub AssertEachReportsRow(ByVal statements As String(), ByVal folder As String)
        For Each report As String In {Path.Combine(folder, "Orders.rpt"), Path.Combine(folder, "Old", "Orders2019.rpt")}
            Assert.Contains(statements, Function(s) s.StartsWith("INSERT INTO dbo.rrDocumentor VALUES ('" & report & "','" & Path.GetFileName(report) & "',0,'0','Orders by Region'"))
        Next
    End Sub

    <Fact>
    Public Sub Documentor_AddFolder_WritesEachReportsRow()
        Dim folder As String = ReportsFolder()
        Using sql As New StandIn()
            AssertEachReportsRow(RunDocumentorJob(sql, folder, "ButtonItemAddDirectory_Click"), folder)
        End Using
    End Sub

    <Fact>
    Public Sub Documentor_AddFolderAndSubfolders_WritesEachReportsRow()
        Dim folder As String = ReportsFolder()
        Using sql As New StandIn()
            AssertEachReportsRow(RunDocumentorJob(sql, folder, "ButtonItemAddDirectoryAndSubDirectoriesRecursively_Click"), folder)
        End Using
    End Sub

    <Fact>
    Public Sub Documentor_RefreshFolder_WritesTheRowsOfTheFolderAddFolderChoseAgain()
        Dim folder As String = ReportsFolder()
        Using sql As New StandIn()
            Dim statements As String() = RunDocumentorJob(sql, folder, "ButtonItemAddDirectory_Click", "ButtonItemRefreshDirectory_Click")
            Assert.Equal(2, statements.Count(Function(s) s.StartsWith("INSERT INTO dbo.rrDocumentor VALUES ('" & Path.Combine(folder, "Orders.rpt") & "'")))
        End Using
    End Sub

    <Fact>
    Public Sub Documentor_RefreshFolder_OfAFolderRemovedSinceAddFolder_SaysSoAndLeavesTheWindowReady()
        Dim folder As String = ReportsFolder()
        Dim names As String() = {"jnREPORTRUNNERCONNECTIONSTRING", "jnREPORTRUNNERDATABASEOWNER"}
        Dim earlier As Object() = names.Select(Function(n) Settings(n)).ToArray()
        Dim messages As New List(Of String)
        Using sql As New StandIn()
            Settings(names(0)) = sql.ConnectionString
            Settings(names(1)) = "dbo"
            Try
                Using documentor As Form = NewWindow("frmMAINDocumentor")
                    Using answer As Timer = Answering(CType(Member(documentor, "FolderBrowserDialog1"), FolderBrowserDialog), folder, messages)
                        Invoke(documentor, "ButtonItemAddDirectory_Click")
                        Directory.Delete(folder, True)
                        messages.Clear()
                        Invoke(documentor, "ButtonItemRefreshDirectory_Click")
                    End Using
                    ' The failure is told, and the window is no longer busy.
                    Assert.Contains(messages, Function(m) m.Contains(folder))
                    Assert.Equal(Cursors.Default, documentor.Cursor)
                End Using
            Finally
                Settings(names(0)) = earlier(0)
                Settings(names(1)) = earlier(1)
                Settings.Save()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ConfigureSQL_Test_ReportsAGoodConnection()
        Dim messages As New List(Of String)
        Using sql As New StandIn(), answer As Timer = Answering(Nothing, "", messages), window As Form = NewWindow("frmMireNiaAdminConfigureSQL")
            window.Show()
            CType(Member(window, "TextBoxConnectionString"), Control).Text = sql.ConnectionString
            Invoke(window, "JnButtonTestSQLConnectionString_Click")
        End Using
        Assert.Equal({"Connected to SQL Server OK"}, messages)
    End Sub

    ''' <summary>
    ''' Clicks a button of the global monitoring set-up after typing the connection and saving it (Encrypt Connection) in its
    ''' settings file, in a new shared folder; gives the messages the button showed.
    ''' </summary>
    Private Shared Function ClickInMonitoringSetup(ByVal sql As StandIn, ByVal button As String) As String()
        Dim application As Object = Program.GetType("Report_Runner.My.MyProject").GetProperty("Application", AnyMember).GetValue(Nothing)
        Dim earlier As Object = Member(application, "gMireNiaFolder")
        SetGlobal("gMireNiaFolder", NewFolder("mirenia") & Path.DirectorySeparatorChar)
        Dim messages As New List(Of String)
        Try
            Using answer As Timer = Answering(Nothing, "", messages), window As Form = NewWindow("frmMireNiaAdminGlobalMonitoring")
                window.Show()
                CType(Member(window, "TextBoxConnectionString"), Control).Text = sql.ConnectionString
                CType(Member(window, "TextBoxDBOSchema"), Control).Text = "dbo"
                Invoke(window, "JnButtonEncryptConnection_Click")
                messages.Clear()
                Invoke(window, button)
            End Using
        Finally
            SetGlobal("gMireNiaFolder", earlier)
        End Try
        Return messages.ToArray()
    End Function

    <Fact>
    Public Sub GlobalMonitoringSetup_TestConnection_ReportsAGoodConnection()
        Using sql As New StandIn()
            Assert.Equal({"SQL connection tested successfully!"}, ClickInMonitoringSetup(sql, "JnButtonTestSQLConnectionString_Click"))
        End Using
    End Sub

    <Fact>
    Public Sub MonitoringStatistics_CreateTables_CreatesTheFourTablesOnTheSavedConnection()
        Using sql As New StandIn()
            Assert.Equal({"Database tables created successfully!"}, ClickInMonitoringSetup(sql, "JnButtonCreateTables_Click"))
            Dim statements As String() = sql.Statements()
            For Each table As String In {"jncclstBatchMaster", "jncclstBatchJobMaster", "jncclstViewerMaster", "jncclstWhatsRunningMonitor"}
                Assert.Contains(statements, Function(s) s.StartsWith("create table [dbo].[" & table & "] ("))
            Next
            Assert.Contains("create unique index whatsrunningmaster1 on [dbo].[jncclstWhatsRunningMonitor] (wrmSessionID)", statements)
            ' The running-reports table is dropped only after the other three are made (a create that fails ends the
            ' run before it), just before it is made again.
            Dim drop As Integer = Array.FindIndex(statements, Function(s) s.Contains("DROP table [dbo].[jncclstWhatsRunningMonitor]"))
            Assert.InRange(drop, Array.FindIndex(statements, Function(s) s.StartsWith("create table [dbo].[jncclstViewerMaster]")) + 1, Integer.MaxValue)
        End Using
    End Sub

    <Fact>
    Public Sub GMDashboard_Refresh_ReadsTheRunningReportsAndBatchesOfTheConfiguredDatabase()
        Dim settingsFile As String = Path.Combine(NewFolder("dashboard"), "ReportRunner.ini")
        Dim settingsPath As FieldInfo = Program.GetType("Report_Runner.ReportRunner").GetField("str_JNRR_Custom_INI_Path", AnyMember)
        Dim earlier As Object = settingsPath.GetValue(Nothing)
        Using sql As New StandIn()
            ' The dashboard's connection and database, in the global monitoring section of the program's settings file.
            File.WriteAllLines(settingsFile, {"[s5788]", "s7635=" & sql.ConnectionString, "s5880=MonitorDB"})
            settingsPath.SetValue(Nothing, settingsFile)
            Try
                Using dashboard As Form = NewWindow("frmMireNiaAdminGMDashboard")
                    Member(dashboard, "Timer1").Enabled = False
                    dashboard.Show()
                    dashboard.GetType().GetMethod("RefreshDashboard", AnyMember).Invoke(dashboard, {False})
                    Assert.Same(Member(dashboard, "BindingSource1Reports"), CType(Member(dashboard, "DataGridViewXReportList"), DataGridView).DataSource)
                End Using
            Finally
                settingsPath.SetValue(Nothing, earlier)
            End Try
            ' The running reports and batches are each read from the configured database.
            Assert.Contains("s152781MonitorDBs153011", sql.Statements())
            Assert.Contains("s153459MonitorDBs153767", sql.Statements())
        End Using
    End Sub

    <Fact>
    Public Sub EVToSQL_ImportData_PostsTheReportsAndUsersFilesAsParameters()
        Dim folder As String = NewFolder("evtosql")
        Dim reportsFile As String = Path.Combine(folder, "Reports.xml")
        Dim usersFile As String = Path.Combine(folder, "Users.xml")
        File.WriteAllText(reportsFile, "<Reports><Report><Name>Sales</Name></Report></Reports>")
        File.WriteAllText(usersFile, "<Users><User><UserId>alice</UserId></User></Users>")
        SetGlobal("gViewerEnterpriseReportsFile", reportsFile)
        SetGlobal("gViewerEnterpriseUsersFile", usersFile)
        Try
            Using sql As New StandIn()
                Using window As Form = NewWindow("frmMireNiaAdminConfigureSQL")
                    window.Show()
                    CType(Member(window, "TextBoxConnectionString"), Control).Text = sql.ConnectionString
                    CType(Member(window, "TextBoxDBOSchema"), Control).Text = "dbo"
                    Invoke(window, "JnButtonImportData_Click")
                End Using
                Dim statements As String() = sql.Statements()
                Dim reports As String() = statements.Single(Function(s) s.StartsWith("INSERT INTO dbo.SRC_OBJ_XML_RAW (")).Split(ControlChars.Tab)
                Dim users As String() = statements.Single(Function(s) s.StartsWith("INSERT INTO dbo.CFG_OBJ_XML_RAW (")).Split(ControlChars.Tab)
                Assert.Contains("<Name>Sales</Name>", reports.Single(Function(p) p.StartsWith("@Name=")))
                Assert.Contains("<UserId>alice</UserId>", users.Single(Function(p) p.StartsWith("@Name=")))
                Assert.Contains("@ToName=" & Environment.UserName, users)
            End Using
        Finally
            SetGlobal("gViewerEnterpriseReportsFile", "")
            SetGlobal("gViewerEnterpriseUsersFile", "")
        End Try
    End Sub

    <Fact>
    Public Sub ConfigureSQL_CreateTables_MakesBothXmlTablesTheViewerReadsWithTheirXMLDataColumn()
        Using sql As New StandIn()
            Using answer As Timer = Answering(Nothing, "", New List(Of String)), window As Form = NewWindow("frmMireNiaAdminConfigureSQL")
                window.Show()
                CType(Member(window, "TextBoxConnectionString"), Control).Text = sql.ConnectionString
                CType(Member(window, "TextBoxDBOSchema"), Control).Text = "dbo"
                Invoke(window, "JnButtonCreateTables_Click")
            End Using
            ' The viewer reads its XML back with SELECT XMLData FROM each of them.
            For Each table As String In {"Designer_XmlFiles", "Action_XmlFiles"}
                Assert.Contains(sql.Statements(), Function(s) s.StartsWith("CREATE TABLE dbo." & table & " ") AndAlso s.Contains("XMLData NVARCHAR(MAX) NULL"))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub PostBatchSQL_RunsTheQueryOfTheSettingsAsWritten()
        Dim settingsFile As String = Path.Combine(NewFolder("postbatch"), "ReportRunner.ini")
        Dim settingsPath As FieldInfo = Program.GetType("Report_Runner.ReportRunner").GetField("str_JNRR_INI_Path", AnyMember)
        Dim earlier As Object = settingsPath.GetValue(Nothing)
        Dim application As Object = Program.GetType("Report_Runner.My.MyProject").GetProperty("Application", AnyMember).GetValue(Nothing)
        Dim earlierConnection As Object = Member(application, "gGlobalMonitoringConnectionString")
        Using sql As New StandIn()
            ' The query a good batch run ends with, on the monitoring connection.
            File.WriteAllLines(settingsFile, {"[Options]", "RUN_SQL_POST_BATCH_IF_GOOD=select Folder from Runs where Region = 'North'"})
            settingsPath.SetValue(Nothing, settingsFile)
            SetGlobal("gGlobalMonitoringConnectionString", sql.ConnectionString)
            Try
                Program.GetType("Report_Runner.jnINIBatch").GetMethod("jnINICheckForPostBatchIfGOODRunSQLPostBatch", AnyMember).Invoke(Nothing, Nothing)
            Finally
                settingsPath.SetValue(Nothing, earlier)
                SetGlobal("gGlobalMonitoringConnectionString", earlierConnection)
            End Try
            Assert.Contains("select Folder from Runs where Region = 'North'", sql.Statements())
        End Using
    End Sub

End Class
