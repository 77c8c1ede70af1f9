Imports System.IO

Namespace ReportRunner_Sharepoint_Utility
Partial Public Class frmDebugSharepoint
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hands the window's values to the Graph back end (made again after Close disposed it): the token file (a
    ''' folder means its tokens.json), the site, the library, the file to upload with its folder, title and
    ''' description, and the user name. Another site or library is looked up again on the next call.
    ''' </summary>
    Private Sub SetObjKKClassMSAToken(ByVal strUserName As String)
        If objKKClassMSALTokenSharepoint Is Nothing Then objKKClassMSALTokenSharepoint = New kkClassMSALTokenSharepoint()
        Dim strTokenFile As String = Trim(TextBoxJSONTokenFile.Text)
        If Directory.Exists(strTokenFile) Then strTokenFile = Path.Combine(strTokenFile, "tokens.json")
        With objKKClassMSALTokenSharepoint
            .JsonTokenFileName = strTokenFile
            Dim bNewSite As Boolean = .SiteUrl <> Trim(TextBoxSiteURL.Text)
            If bNewSite Then .SiteUrl = Trim(TextBoxSiteURL.Text)
            If bNewSite OrElse Not String.Equals(.DriveName, Trim(TextBoxLibrary.Text), StringComparison.OrdinalIgnoreCase) Then
                .DriveName = Trim(TextBoxLibrary.Text)
                .DriveId = ""
            End If
            .UploadFilePath = Trim(TextBoxLocalFileToUpload.Text)
            .DestinationFolder = Trim(TextBoxUploadFolderName.Text)
            .FileTitle = Trim(TextBoxTitleProperty.Text)
            .FileDescription = Trim(TextBoxDescriptionProperty.Text)
            .SetUserName(strUserName)
        End With
    End Sub

    ''' <summary>
    ''' A line of the window's log. The back end (fData) and the program's command-line start write through it.
    ''' </summary>
    Public Sub jnLogAddLine(ByVal strMessage As String)
        ShowDebugInfo(strMessage)
    End Sub

    ''' <summary>
    ''' Ends the busy state that ShowBusy began.
    ''' </summary>
    Private Sub ClearProgressBar()
        Me.LabelPleaseWait.Visible = My.Settings.bDebugMode
    End Sub

    ' Shows the password box's text.
    Private Sub ButtonShowPassword_Click(sender As Object, e As EventArgs) Handles ButtonShowPassword.Click
        Dim result = MessageBox.Show(TextBoxPasswordToBeDecrypted.Text)
    End Sub

End Class
End Namespace
