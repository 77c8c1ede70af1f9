Imports System.Collections.ObjectModel
Imports System.IO
Imports System.Reflection
Imports Microsoft.VisualBasic.ApplicationServices
Imports Xunit

' The start's unattended mode (My/MyApplication.vb): an encrypted command line that uploads a file into a list, sets
' its fields and logs every step, against the Graph stand-in.
Public Class CommandLineTests
    Implements IDisposable

    ''' <summary>
    ''' Static and Public are included so the same flags find the instance Startup handler and the
    ''' Shared Forms property.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public
    Private ReadOnly _site As New GraphSite()
    Private ReadOnly _logFile As String

    Public Sub New()
        ' The log lives in the site's folder, so it is deleted together with that folder when the
        ' test ends.
        _logFile = Path.Combine(_site.Folder, "upload.log")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _site.Dispose()
    End Sub

    ' Starts the program's Startup handler with the settings as one encrypted argument, as the caller makes it with
    ' the program's own jnEncryptIt; gives back the window it logs to (frmDebug).
    Private Function RunCommandLine(ByVal list As String, ByVal uploadFile As String, ByVal fields As String, Optional ByVal overwrite As String = "YES") As VelteRex.frmDebug
        Dim program As Assembly = GetType(VelteRex.frmDebug).Assembly
        ' The settings are KEY=VALUE lines joined by line breaks, one for each key the start
        ' reads.
        Dim settings As String = String.Join(vbCrLf, {"URL=" & GraphSite.SiteUrl, "PROFILE=" & _site.TokenFile, "PASSWORD=unused", "LIST=" & list,
                                                      "OVERWRITE=" & overwrite, "UPLOADFILE=" & uploadFile, "FIELDS=" & fields, "LOGFILE=" & _logFile})
        ' jnEncryptIt is called with an empty second argument, and its result is passed as the
        ' only command-line argument.
        Dim argument As String = CStr(program.GetType("VelteRex.jnFunctions").GetMethod("jnEncryptIt").Invoke(Nothing, {settings, ""}))
        Dim applicationType As Type = program.GetType("VelteRex.My.MyApplication")
        Dim application As Object = Activator.CreateInstance(applicationType)
        ' The Startup handler is invoked directly, with the application object as the sender, so
        ' the run happens within this call.
        applicationType.GetMethod("MyApplication_Startup", Flags).Invoke(application, {application, New StartupEventArgs(New ReadOnlyCollection(Of String)({argument}))})
        Dim forms As Object = program.GetType("VelteRex.My.MyProject").GetProperty("Forms", Flags).GetValue(Nothing)
        ' The logging window is read from the program's own Forms collection, so it is the same
        ' instance the start wrote to.
        Return CType(forms.GetType().GetProperty("frmDebug", Flags).GetValue(forms), VelteRex.frmDebug)
    End Function

    <Fact>
    Public Sub UploadsTheFileIntoTheListSetsItsFieldsAndLogsEachStep()
        Dim window As VelteRex.frmDebug = RunCommandLine("Documents", _site.LocalFile("nightly.csv", "a;b"), "Title|Nightly run;Status|Sent")
        Assert.Equal("a;b", File.ReadAllText(Path.Combine(_site.LibraryFolder, "nightly.csv")))
        Assert.Equal("Nightly run", _site.FieldsOf("nightly.csv")("Title").ToString())
        Assert.Equal("Sent", _site.FieldsOf("nightly.csv")("Status").ToString())
        ' bMinimized is 0 after a full success; the failing tests below expect 1.
        Assert.Equal(0, window.bMinimized)
        Dim log As String = File.ReadAllText(_logFile)
        Assert.Contains("Sharepoint logon complete. File List retrieval being processed... Documents (b!", log)
        ' Each FIELDS entry, split on ';', gets its own line in the log.
        Assert.Contains(".....Processing sharepoint list - Status|Sent - complete", log)
        Assert.Contains("Re-opening sharepoint list.  Needed as token might have expired.https://contoso.sharepoint.com/sites/Reports/Documents/nightly.csv", log)
    End Sub

    <Fact>
    Public Sub AListTheSiteDoesNotHaveIsLoggedAndNothingIsSent()
        Dim window As VelteRex.frmDebug = RunCommandLine("Invoices", _site.LocalFile("nightly.csv", "a;b"), "Title|Nightly run;Status|Sent")
        ' A list that is not on the site fails at logon, and the log names the drives that do
        ' exist.
        Assert.Equal(1, window.bMinimized)
        Assert.Contains("cannot logon to list - Drive 'Invoices' not found. Available drives: Documents, Shared", File.ReadAllText(_logFile))
        Assert.DoesNotContain("Sending file", File.ReadAllText(_logFile))
        ' Nothing reaches the library when the logon to the list fails.
        Assert.Empty(Directory.GetFileSystemEntries(_site.LibraryFolder))
    End Sub

    <Fact>
    Public Sub AFileThatIsThereIsReplacedOnlyWithOverwriteYes()
        Dim remoteFile As String = Path.Combine(_site.LibraryFolder, "nightly.csv")
        File.WriteAllText(remoteFile, "old")
        ' With OVERWRITE=NO the upload of a file that already exists fails with Conflict, and the
        ' remote text stays "old".
        Dim window As VelteRex.frmDebug = RunCommandLine("Documents", _site.LocalFile("nightly.csv", "a;b"), "", "NO")
        Assert.Equal("old", File.ReadAllText(remoteFile))
        Assert.Equal(1, window.bMinimized)
        Assert.Contains(".....Error encountered processing file - HTTP error Conflict", File.ReadAllText(_logFile))
        ' The same upload with OVERWRITE=YES then replaces the remote file with the new text.
        RunCommandLine("Documents", _site.LocalFile("nightly.csv", "a;b"), "", "YES")
        Assert.Equal("a;b", File.ReadAllText(remoteFile))
    End Sub

    <Fact>
    Public Sub ASingleFieldWithoutASeparatorIsApplied()
        ' A FIELDS value with no ';' still sets its one field.
        RunCommandLine("Documents", _site.LocalFile("nightly.csv", "a;b"), "Title|Nightly run")
        Assert.True(File.Exists(Path.Combine(_site.LibraryFolder, "nightly.csv")))
        Assert.Equal("Nightly run", _site.FieldsOf("nightly.csv")("Title").ToString())
    End Sub

End Class
