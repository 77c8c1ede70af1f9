Imports System.IO
Imports System.Reflection
Imports ReportRunner_Sharepoint_Utility
Imports Xunit

' The jobs of the SharePoint window (frmDebugSharepoint), clicked through its own buttons, against the Graph stand-in.
Public Class WindowTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance of the class for each test, so each test gets its own site with
    ''' its own token file, library folder and local files.
    ''' </summary>
    Private ReadOnly _site As New GraphSite()
    ''' <summary>
    ''' Set only by OpenWindow; it stays Nothing in a test that never opens the window, which is why
    ''' Dispose checks it before disposing.
    ''' </summary>
    Private _window As frmDebugSharepoint

    ''' <summary>
    ''' The window is disposed before the site, so the site is released last.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If _window IsNot Nothing Then _window.Dispose()
        _site.Dispose()
    End Sub

    ' The window, shown, with the site, library, token file and user names filled in. In debug mode (a setting read
    ' when the window is made) its SharePoint tools need no log-on first.
    Private Function OpenWindow(Optional ByVal bDebugMode As Boolean = False) As frmDebugSharepoint
        ' The setting must be written before the constructor on the next line, because the window
        ' reads it when it is made; writing it after New would leave the window in the previous
        ' test's mode.
        GraphSite.SetSetting("bDebugMode", bDebugMode)
        _window = New frmDebugSharepoint()
        _window.Show()
        ' Every test starts from these five boxes; a test that needs another token file or an
        ' empty user name overwrites one box after OpenWindow returns.
        Box("TextBoxSiteURL").Text = GraphSite.SiteUrl
        Box("TextBoxLibrary").Text = "Documents"
        Box("TextBoxJSONTokenFile").Text = _site.TokenFile
        Box("TextboxUserNameSharepointSite").Text = "alice"
        Box("TextboxUserNameSharepointDrive").Text = "alice"
        Return _window
    End Function

    ''' <summary>
    ''' Finds a member of the current window by its field name through Member and casts it; a member
    ''' that is not a TextBox makes CType throw.
    ''' </summary>
    Private Function Box(ByVal name As String) As TextBox
        Return CType(Member(_window, name), TextBox)
    End Function

    ' Clicks a button of the window; the message boxes it opens get the answer given.
    Private Function Click(ByVal button As String, Optional ByVal answer As DialogResult = DialogResult.OK) As DialogAnswerer
        ' The answerer exists before the click, so it is in place for every message box the click
        ' opens. The Using block disposes it on Return, and callers only read its Messages
        ' afterwards.
        Using answerer As New DialogAnswerer(answer)
            CType(Member(_window, button), Button).PerformClick()
            Return answerer
        End Using
    End Function

    ''' <summary>
    ''' The window's debug box, where the handlers write their progress; tests search it with
    ''' Contains, so each assert needs only a fragment of a logged line.
    ''' </summary>
    Private ReadOnly Property Log As String
        Get
            Return Box("TextBoxDebug").Text
        End Get
    End Property

    <Fact>
    Public Sub LogOnConfirmsTheSessionAndLogsTheTokensScopes()
        OpenWindow()
        Click("ButtonAuthenticate")
        Assert.Contains("SharePoint authentication check passed.", Log)
        Assert.Contains("User=alice; expires_on=", Log)
        ' Each scope is logged as a name padded to a fixed column and then its access level, so
        ' these asserts depend on the exact spacing.
        Assert.Contains("Sites                   ReadWrite", Log)
        Assert.Contains("Files                   Read", Log)
    End Sub

    <Fact>
    Public Sub LogOnWithATokenTheSiteRefusesSaysWhy()
        OpenWindow()
        Dim otherToken As String = Path.Combine(_site.Folder, "other.json")
        ' The token is valid for a day but its value is not one the site accepts, so the failure
        ' comes from the site rather than from an expired or missing file.
        GraphSite.WriteToken(otherToken, "not-the-sites-token", DateTimeOffset.UtcNow.AddDays(1))
        Box("TextBoxJSONTokenFile").Text = otherToken
        Dim answerer As DialogAnswerer = Click("ButtonAuthenticate")
        ' The refusal shows up twice: the HTTP status in the log, and the site's error code in the
        ' message box text.
        Assert.DoesNotContain("check passed", Log)
        Assert.Contains("Could not connect to the SharePoint site: HTTP error Unauthorized", Log)
        Assert.Contains(answerer.Messages, Function(m) m.Contains("InvalidAuthenticationToken"))
    End Sub

    <Fact>
    Public Sub LogOnNeedsBothUserNames()
        OpenWindow()
        ' Only the drive name is cleared while the site name stays filled, so one missing name is
        ' enough to stop the log-on.
        Box("TextboxUserNameSharepointDrive").Text = ""
        Click("ButtonAuthenticate")
        Assert.Contains("enter the site and the drive user names", Log)
        ' The token-file step never appears, which shows the user-name check runs before the token
        ' file is read.
        Assert.DoesNotContain("Checking the token file", Log)
    End Sub

    <Fact>
    Public Sub UploadWithFolderCheckAsksThenMakesTheFoldersAndSetsTheFields()
        OpenWindow()
        Box("TextBoxLocalFileToUpload").Text = _site.LocalFile("report.txt", "monthly figures")
        ' The name is typed with a backslash, yet the file lands two folders deep and the log and
        ' field lookup use forward slashes, so the backslash acts as a folder separator.
        Box("TextBoxUploadFolderName").Text = "Archive\2024"
        Box("TextBoxTitleProperty").Text = "Monthly report"
        Box("TextBoxDescriptionProperty").Text = "Sent to the board"
        Dim uploaded As String = Path.Combine(_site.LibraryFolder, "Archive", "2024", "report.txt")

        ' The first click answers No to the question, so nothing is uploaded and the file must not
        ' exist yet.
        Click("ButtonUploadWithFolderCheck", DialogResult.No)
        Assert.False(File.Exists(uploaded))

        ' The second click answers Yes: the folders are made, the file is written and both fields
        ' are set, and one message box shows the text checked below.
        Dim answerer As DialogAnswerer = Click("ButtonUploadWithFolderCheck", DialogResult.Yes)
        Assert.Contains(answerer.Messages, Function(m) m.Contains("CheckZero"))
        Assert.Equal("monthly figures", File.ReadAllText(uploaded))
        ' FieldsOf takes the path relative to the library, written with forward slashes.
        Assert.Equal("Monthly report", _site.FieldsOf("Archive/2024/report.txt")("Title").ToString())
        Assert.Equal("Sent to the board", _site.FieldsOf("Archive/2024/report.txt")("Description").ToString())
        Assert.Contains("Uploaded report.txt to Documents/Archive/2024", Log)
    End Sub

    <Fact>
    Public Sub UploadOnlyLeavesMissingFoldersToTheUser()
        OpenWindow()
        Box("TextBoxLocalFileToUpload").Text = _site.LocalFile("daily.txt", "daily figures")
        Box("TextBoxUploadFolderName").Text = "Daily"
        Box("TextBoxTitleProperty").Text = "Daily report"

        ' Upload-only makes no folders: with the folder missing, it logs the error and leaves the
        ' library unchanged.
        Click("ButtonUploadOnly")
        Assert.Contains("Folder does not exist: Daily", Log)
        Assert.False(Directory.Exists(Path.Combine(_site.LibraryFolder, "Daily")))

        ' Making the folder directly on the site's disk is enough for the second click to succeed.
        Directory.CreateDirectory(Path.Combine(_site.LibraryFolder, "Daily"))
        Click("ButtonUploadOnly")
        Assert.Equal("daily figures", File.ReadAllText(Path.Combine(_site.LibraryFolder, "Daily", "daily.txt")))
        Assert.Equal("Daily report", _site.FieldsOf("Daily/daily.txt")("Title").ToString())
    End Sub

    ' The window's upload routine (UploadFile), on a connected session whose upload folder is missing.
    <Fact>
    Public Sub AFailedUploadIsReportedAsAnErrorAndKeepsTheLastSettings()
        OpenWindow()
        Box("TextBoxLocalFileToUpload").Text = _site.LocalFile("daily.txt", "daily figures")
        Box("TextBoxUploadFolderName").Text = "Daily"
        ' This click fails on the missing folder but leaves the destination it set in the window's
        ' token object.
        Click("ButtonUploadOnly")
        Box("TextBoxUploadFolderName").Text = "Weekly"
        ' UploadFile is non-public, so it is found by reflection and run directly, without the
        ' button handler that would read the changed box.
        _window.GetType().GetMethod("UploadFile", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(_window, Nothing)
        ' The logged message is compared verbatim, code and text together; it still names Daily,
        ' not the Weekly typed afterwards.
        Assert.Contains("SharePoint error: 49162 Folder does not exist: Daily", Log)
        Assert.DoesNotContain("File uploaded", Log)
        ' The token object keeps the leading-slash form the earlier click set.
        Assert.Equal("/Daily", CType(Member(_window, "objKKClassMSALTokenSharepoint"), kkClassMSALTokenSharepoint).DestinationFolder)
    End Sub

    <Fact>
    Public Sub ListDrivesLogsTheSitesLibraries()
        ' Debug mode is on for the listing tests; the log-on click still comes first.
        OpenWindow(bDebugMode:=True)
        Click("ButtonAuthenticate")
        Click("ButtonListDrives")
        ' A drive is logged as its name, an id beginning "b!", and its web URL, joined by "|";
        ' only the first and last parts are checked.
        Assert.Contains("Drive: Documents|b!", Log)
        Assert.Contains("|https://contoso.sharepoint.com/sites/Reports/Shared", Log)
    End Sub

    <Fact>
    Public Sub ListFilesLogsTheFilesOfAFolderButNotItsFolders()
        ' An empty subfolder sits beside a five-byte file, so the listing must log the file and
        ' must not mention the subfolder.
        Directory.CreateDirectory(Path.Combine(_site.LibraryFolder, "Reports", "Old"))
        File.WriteAllText(Path.Combine(_site.LibraryFolder, "Reports", "a.pdf"), "12345")
        OpenWindow(bDebugMode:=True)
        Click("ButtonAuthenticate")
        Box("TextBoxSiteFolder").Text = "Documents/Reports"
        Click("ButtonListFiles")
        Assert.Contains("Files returned for [Documents/Reports]", Log)
        ' The name comes first, then the size in bytes: 5 for the five characters written.
        Assert.Contains("Web View Link: a.pdf|5|", Log)
        Assert.DoesNotContain("Old", Log)
    End Sub

    <Fact>
    Public Sub ListFoldersLogsTheFoldersUnderAPath()
        Directory.CreateDirectory(Path.Combine(_site.LibraryFolder, "Reports", "2024", "Q1"))
        File.WriteAllText(Path.Combine(_site.LibraryFolder, "Reports", "a.pdf"), "12345")
        OpenWindow(bDebugMode:=True)
        Click("ButtonAuthenticate")
        Box("TextBoxSiteFolder").Text = "Documents"
        Click("ButtonListFolders")
        ' The vbCrLf pins the Reports line itself, so it cannot pass merely as the prefix of the
        ' deeper path checked next.
        Assert.Contains("Web View Link: Documents/Reports" & vbCrLf, Log)
        ' The site folder is only "Documents", yet a folder three levels down is listed, so the
        ' listing goes below the first level.
        Assert.Contains("Web View Link: Documents/Reports/2024/Q1", Log)
        Assert.DoesNotContain("a.pdf", Log)
    End Sub

    <Fact>
    Public Sub ListFoldersRecursivelyLogsEveryFolderBelowAPath()
        Directory.CreateDirectory(Path.Combine(_site.LibraryFolder, "Reports", "2024", "Q1"))
        Directory.CreateDirectory(Path.Combine(_site.LibraryFolder, "Reports", "2025"))
        OpenWindow(bDebugMode:=True)
        Click("ButtonAuthenticate")
        Box("TextBoxSiteFolder").Text = "Documents/Reports"
        Click("ButtonListFoldersRecursively")
        Assert.Contains("Folders under Documents/Reports:", Log)
        ' Each folder sits on its own line, indented by two spaces; vbCrLf on both sides makes the
        ' match a whole line.
        Assert.Contains(vbCrLf & "  Documents/Reports/2024" & vbCrLf, Log)
        Assert.Contains(vbCrLf & "  Documents/Reports/2024/Q1", Log)
        Assert.Contains(vbCrLf & "  Documents/Reports/2025", Log)
    End Sub

    <Fact>
    Public Sub ASpaceTypedInTheSiteFolderStays()
        OpenWindow()
        Box("TextBoxSiteFolder").Text = "Monthly "
        ' The box does not trim what is typed, so the trailing space is kept.
        Assert.Equal("Monthly ", Box("TextBoxSiteFolder").Text)
    End Sub

    <Fact>
    Public Sub TheSharePointToolsNeedALogOnFirst()
        OpenWindow()
        ' Without a log-on, each of these three tools shows exactly one message box and logs
        ' nothing.
        For Each tool As String In {"ButtonListDrives", "ButtonListFiles", "ButtonListFolders"}
            Dim answerer As DialogAnswerer = Click(tool)
            Assert.Equal(1, answerer.Messages.Count)
        Next
        ' The recursive tool is checked on its own because its message text is compared to a fixed
        ' string.
        Assert.Contains(Click("ButtonListFoldersRecursively").Messages, Function(m) m = "s4184")
        ' No listing reached the log.
        Assert.DoesNotContain("Web View Link", Log)
    End Sub

    <Fact>
    Public Sub CopyFolderPutsTheSiteFolderIntoTheUploadFolder()
        OpenWindow()
        Box("TextBoxSiteFolder").Text = "Reports/2024"
        Click("ButtonCopyFrom2")
        ' The text is copied as typed, slashes included.
        Assert.Equal("Reports/2024", Box("TextBoxUploadFolderName").Text)
    End Sub

    <Fact>
    Public Sub BrowseForTheTokenFileKeepsItsFolder()
        OpenWindow()
        ' The answerer also answers the file chooser with this path, and the box receives only the
        ' chosen file's folder.
        Using answerer As New DialogAnswerer(DialogResult.OK) With {.ChooserPath = "C:\cache\tokens.json"}
            CType(Member(_window, "ButtonBrowseJSONTokens"), Button).PerformClick()
        End Using
        Assert.Equal("C:\cache", Box("TextBoxJSONTokenFile").Text)
    End Sub

    <Fact>
    Public Sub ShowPasswordShowsThePasswordBoxsText()
        OpenWindow()
        Box("TextBoxPasswordToBeDecrypted").Text = "s3cret!"
        ' The password box's text comes back unchanged as the only message.
        Assert.Equal({"s3cret!"}, Click("ButtonShowPassword").Messages)
    End Sub

End Class
