Imports System.IO
Imports ReportRunner_Sharepoint_Utility
Imports Xunit

' Rules of the Graph back end (kkClassMSALTokenSharepoint) that the jobs rest on, against the Graph stand-in.
Public Class BackEndTests
    Implements IDisposable

    Private ReadOnly _site As New GraphSite()

    Public Sub Dispose() Implements IDisposable.Dispose
        _site.Dispose()
    End Sub

    Private Function BackEnd(ByVal tokenFile As String) As kkClassMSALTokenSharepoint
        Return New kkClassMSALTokenSharepoint With {.JsonTokenFileName = tokenFile, .SiteUrl = GraphSite.SiteUrl, .DriveName = "Documents",
                                                    .UploadFilePath = _site.LocalFile("a.txt", "x")}
    End Function

    <Fact>
    Public Sub ATokenThatExpiresWithinFiveMinutesIsRefusedBeforeAnyRequest()
        Dim tokenFile As String = Path.Combine(_site.Folder, "expiring.json")
        GraphSite.WriteToken(tokenFile, "token", DateTimeOffset.UtcNow.AddMinutes(3))
        Dim objSharepoint As kkClassMSALTokenSharepoint = BackEnd(tokenFile)
        ' A token that ends in 3 minutes fails before any request: -1 is returned, the error code
        ' is recorded, and the library stays empty.
        Assert.Equal(-1, objSharepoint.UploadWithFolderCheck(True))
        Assert.Equal(49129, objSharepoint.LastErrorCode)
        Assert.Empty(Directory.GetFileSystemEntries(_site.LibraryFolder))
    End Sub

    <Fact>
    Public Sub APathThatStartsWithTheLibrarysNameIsInThatLibrary()
        Dim objSharepoint As kkClassMSALTokenSharepoint = BackEnd(_site.TokenFile)
        ' The leading library name is taken as the library itself, so the file goes to
        ' Documents/Reports and not to a Documents folder inside Documents.
        objSharepoint.DestinationFolder = "Documents/Reports"
        Assert.Equal(0, objSharepoint.UploadWithFolderCheck(True))
        Assert.True(File.Exists(Path.Combine(_site.LibraryFolder, "Reports", "a.txt")))
    End Sub

End Class
