Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Report_Runner
Imports Xunit

' The start (My.MyApplication: the edition from the command line, the folders, the licence) and the licence
' checks the editions rest on, run through the program's own code. My.Application and its members are Friend:
' they are reached by name.
Public Class StartTests

    ''' <summary>
    ''' The program's assembly is reached through one of its public types, so that Friend types such
    ''' as My.MyProject can then be looked up by their full names.
    ''' </summary>
    Private Shared ReadOnly Program As Assembly = GetType(jnClassKKLicensingManager2030).Assembly

    ''' <summary>The program's My.Application, the object whose fields are its globals.</summary>
    Private Shared Function App() As Object
        ' Application is a shared property of My.MyProject, so it is read with a Nothing target;
        ' each helper below calls App again rather than keeping the object.
        Return Program.GetType("Report_Runner.My.MyProject").GetProperty("Application", AnyMember).GetValue(Nothing)
    End Function

    Private Shared Function Run(ByVal name As String, ParamArray args As Object()) As Object
        ' The name must belong to exactly one method of My.Application, or GetMethod throws; the
        ' result is what the method returns, Nothing for a Sub.
        Return App().GetType().GetMethod(name, AnyMember).Invoke(App(), args)
    End Function

    Private Shared Function Global_(ByVal name As String) As Object
        ' The program's globals are fields of My.Application, so this reads fields only, not
        ' properties.
        Return App().GetType().GetField(name, AnyMember).GetValue(App())
    End Function

    Private Shared Sub SetGlobal(ByVal name As String, ByVal value As Object)
        ' The value must fit the field's type, or SetValue throws.
        App().GetType().GetField(name, AnyMember).SetValue(App(), value)
    End Sub

    <Theory>
    <InlineData("s12", "Batch")>
    <InlineData("s4030", "PassedBatch")>
    <InlineData("s82", "Viewer")>
    <InlineData("s162", "Documentor")>
    <InlineData("s256", "MasterConsole")>
    <InlineData("s322", "None")>
    Public Sub CommandLine_PicksTheEditionWindow(ByVal commandLine As String, ByVal window As String)
        ' Each case of the theory starts from the same empty file name, whatever an earlier case
        ' or test left in this shared global.
        SetGlobal("gCurrentXMLFileName", "")
        ' The command-line string is the start routine's only argument; each InlineData pairs one
        ' string with the window its edition should open, for example s4030 with PassedBatch.
        Run("jnInitialize_Application_And_Set_All_Licensing", commandLine)
        Try
            ' The chosen edition is compared by its text, whatever type jnChosenEditionWindow
            ' returns.
            Assert.Equal(window, Run("jnChosenEditionWindow").ToString())
        Finally
            ' This runs in Finally, so the start's splash screen is removed even when the
            ' assertion fails.
            Run("jnRemoveSplashScreen")
        End Try
    End Sub

    <Fact>
    Public Sub OtherFolders_AreSetOnceTheEditionWindowIsThere()
        ' The trailing separator lets names be appended to the folder directly.
        SetGlobal("gAppFolder", NewFolder("start") & Path.DirectorySeparatorChar)
        Dim context As ApplicationContext = CType(App().GetType().GetProperty("ApplicationContext").GetValue(App()), ApplicationContext)
        Using window As New Form
            ' jnSetOtherFolders needs the edition window in place as the main form, so a plain
            ' form is put there for the call.
            context.MainForm = window
            Try
                Run("jnSetOtherFolders")
            Finally
                ' The form is disposed at the end of Using, so it must not stay the main form for
                ' later tests.
                context.MainForm = Nothing
            End Try
        End Using
        ' Only each folder's last part is checked, whatever parent the program picks for it.
        Assert.Equal("Output", Path.GetFileName(CStr(Global_("gOutputFolder"))))
        Assert.Equal("Work", Path.GetFileName(CStr(Global_("gWorkFolder"))))
        Assert.Equal("Archive", Path.GetFileName(CStr(Global_("gArchiveFolder"))))
    End Sub

    <Fact>
    Public Sub Unlicensed_NoRightToRunOrView_AndThePassedBatchIsRefused()
        Dim folder As String = NewFolder("start") & Path.DirectorySeparatorChar
        Dim batch As String = Path.Combine(folder, "Batches.xml")
        File.WriteAllText(batch, "<NewDataSet />")
        SetGlobal("gMireNiaFolder", folder)
        ' The licence file name points into the empty folder, so the first check finds no file.
        SetGlobal("gReportRunner2030LicensingFileName", Path.Combine(folder, "ReportRunner.lic"))
        ' The right is set True first, so the False after the check shows that KK_Do_Licensing
        ' itself cleared it.
        SetGlobal("gLicenseCanRunBatchesOrViewReports", True)
        Run("KK_Do_Licensing")
        Assert.False(CBool(Global_("gLicenseCanRunBatchesOrViewReports")))
        Assert.Equal("no_license_licensing_file_cannot_be_found_or_read", Global_("gLicenseErrorMessage"))
        ' A licence file that can't be read as a good licence grants nothing either.
        File.WriteAllText(Path.Combine(folder, "ReportRunner.lic"), "[SiteInfo]" & vbCrLf & "Account=1" & vbCrLf)
        ' The file now exists, but it holds only a site section with an account line.
        Run("KK_Do_Licensing")
        Assert.False(CBool(Global_("gLicenseCanRunBatchesOrViewReports")))
        ' The passed batch's status window refuses the run and shows the licence error.
        Using status As New frmSplashScreenBatch
            ' CheckXMLFile is private and takes the batch path; its False means the run was
            ' refused.
            Dim ran As Boolean = CBool(status.GetType().GetMethod("CheckXMLFile", AnyMember).Invoke(status, {batch}))
            Assert.False(ran)
            Dim label As Label = CType(status.GetType().GetProperty("lblBarStatus", AnyMember).GetValue(status), Label)
            Assert.Equal("no_license_licensing_file_cannot_be_found_or_read", label.Text)
        End Using
        ' The refused batch file is left as written.
        Assert.Equal("<NewDataSet />", File.ReadAllText(batch))
    End Sub

    <Fact>
    Public Sub LicensingServer_RefusesCheckInAndActivationList()
        ' A port of its own, through the program's setting, so that a stand-in already running on this machine stays apart.
        Dim settings As Configuration.ApplicationSettingsBase = CType(Program.GetType("Report_Runner.My.MySettings").GetProperty("Default", AnyMember).GetValue(Nothing), Configuration.ApplicationSettingsBase)
        ' Port 0 lets the system choose a free port; the listener is stopped right after its port
        ' is read, so the licensing server can bind that port.
        Dim free As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        free.Start()
        Dim setURL As Object = settings("LicensingServerURL")
        ' The setting is changed before the manager is built and restored right after, so only
        ' this manager sees the test's address.
        settings("LicensingServerURL") = "http://127.0.0.1:" & CType(free.LocalEndpoint, Net.IPEndPoint).Port & "/api/"
        free.Stop()
        Dim manager As New jnClassKKLicensingManager2030
        settings("LicensingServerURL") = setURL
        ' The loopback host in strAPIURL shows that the manager took its address from the setting
        ' while it was being built.
        Dim url As New Uri(manager.strAPIURL)
        Assert.Equal("127.0.0.1", url.Host)
        Dim server As New LicensingServer.LicensingServer(url.Port)
        server.Start()
        Try
            manager._TaskType = "ActivateLicense"
            manager.CheckLicensingOnServer_AndLoad_oRRLicensingResponse()
            ' A refused activation leaves a 403 code and an empty account in the parsed response.
            Assert.Equal(403, manager.oRRResponseCode)
            Assert.Equal("", manager.oRRLicensingResponse.Account_ID)
            manager.RR_GetUserLicensingHistoryAndUserAccounts()
            Assert.Empty(manager.oRRGetAllActivationsResponseToAppList)
            ' ExecuteLicensingFunctions keeps the failure in oRRResponseException.
            manager.ExecuteLicensingFunctions()
            Assert.NotNull(manager.oRRResponseException)
        Finally
            server.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub UnattendedBatchRun_MeetsTheLicenceCheckAndEndsByItself()
        Dim home As String = NewFolder("start") & Path.DirectorySeparatorChar
        ' The program's folder: the default of its settings (the desktop folder and a hidden name).
        Directory.CreateDirectory(home & "Desktop" & "s4641")
        ' The program runs under mono with the command-line string that the theory above pairs
        ' with PassedBatch.
        Dim start As New ProcessStartInfo("mono", """" & Program.Location & """ s4030") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        ' HOME is given without its trailing separator.
        start.EnvironmentVariables("HOME") = home.TrimEnd(Path.DirectorySeparatorChar)
        ' With MONO_IOMAP set to all, Mono matches file paths without regard to letter case or
        ' separator style.
        start.EnvironmentVariables("MONO_IOMAP") = "all"
        Dim output As New Text.StringBuilder
        Using run As New Process With {.StartInfo = start}
            ' Output lines arrive on another thread, hence the lock; the final event carries
            ' Nothing, which adds an empty line.
            AddHandler run.OutputDataReceived, Sub(sender, e)
                                                   SyncLock output
                                                       output.AppendLine(e.Data)
                                                   End SyncLock
                                               End Sub
            run.Start()
            run.BeginOutputReadLine()
            ' The program gets two minutes (120000 ms) to end by itself; if it has not, it is
            ' killed and the assertion fails.
            Dim ended As Boolean = run.WaitForExit(120000)
            If Not ended Then run.Kill()
            Assert.True(ended)
            ' Called again without a timeout, WaitForExit also waits until all redirected output
            ' has been handled.
            run.WaitForExit()
        End Using
        Assert.Contains("no_license_licensing_file_cannot_be_found_or_read", output.ToString())
    End Sub

End Class
