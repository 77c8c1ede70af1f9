' Drives a debug form that uploads a local file to a SharePoint folder and lists library files and
' folders through the shared objJNClassSharepoint object. Each action writes messages to
' TextBoxDebug through ShowDebugInfo, scrolls that box to its end, and sets a status indicator
' through the ShowStatus helpers. The two list buttons check bIsConnected before calling the
' remote object, and results come back through its LastValue or LastError properties. The
' folder-checked upload normalises the folder path, validates the inputs, makes sure the remote
' folder exists, and only then calls UploadFile.
Partial Public Class frmDebugSharepoint
    Inherits Form

#Region "   Private Variables"

#End Region

#Region "   Form Events"

    ''' <summary>
    ''' The remote name is the local file name only, taken with GetFileName, so C:\data\a.txt is
    ''' stored as a.txt inside TextBoxFolderName. This method does not check bIsConnected itself.
    ''' </summary>
    Private Sub UploadFile()

        'validate that a local file is defined
        If TextBoxBrowseLocalFile.Text = vbNullString Then

            ShowDebugInfo("AlertMe No Local File Defined")
            Call ShowStatusError()

            ' Moving the caret to the end and then calling ScrollToCaret keeps the newest debug
            ' line in view; every exit path repeats this pair.
            TextBoxDebug.SelectionStart = TextBoxDebug.Text.Length
            TextBoxDebug.ScrollToCaret()
            Exit Sub
        End If

        'validate that the local file exists
        If Not IO.File.Exists(TextBoxBrowseLocalFile.Text) Then

            ShowDebugInfo("No Local File to upload")
            Call ShowStatusError()

            TextBoxDebug.SelectionStart = TextBoxDebug.Text.Length
            TextBoxDebug.ScrollToCaret()
            Exit Sub
        End If

        ShowDebugInfo("Creating or uploading the file")
        ShowDebugInfo("AlertMe Local File: " & TextBoxBrowseLocalFile.Text)

        ' The call returns one Boolean, so all three result checkboxes are set together from it;
        ' when it is False the reason is read from LastError.
        If Not objJNClassSharepoint.UploadFile(TextBoxFolderName.Text, IO.Path.GetFileName(TextBoxBrowseLocalFile.Text), TextBoxBrowseLocalFile.Text) Then

            ShowDebugInfo("AlertMe Error Message: " & objJNClassSharepoint.LastError)
            CheckBoxAddFileResult.Checked = False
            CheckBoxSetPropertiesResult.Checked = False
            CheckBoxSetDirectoryPropertiesResult.Checked = False

            Call ShowStatusError()

        Else
            ShowDebugInfo("AlertMe Setting 2")

            CheckBoxAddFileResult.Checked = True
            CheckBoxSetPropertiesResult.Checked = True
            CheckBoxSetDirectoryPropertiesResult.Checked = True

            Call ShowStatusSuccess()

        End If

        TextBoxDebug.SelectionStart = TextBoxDebug.Text.Length
        TextBoxDebug.ScrollToCaret()

    End Sub

    Private Sub ButtonShowPassword_Click(sender As Object, e As EventArgs)

        ' The text is shown exactly as entered in the box.
        Dim result = MessageBox.Show(TextBoxPasswordToBeDecrypted.Text)

    End Sub

    Private Sub ButtonClearDebug_Click(sender As Object, e As EventArgs)
        TextBoxDebug.Text = ""
    End Sub

    Private Sub ShowDebugInfo(strMessage As String)
        ' Each message is prefixed with vbCrLf, so after a clear the first message lands on the
        ' second line.
        TextBoxDebug.Text = TextBoxDebug.Text & vbCrLf & strMessage

        ' DoEvents lets the form repaint, so a message shows before the slow remote call that
        ' follows it.
        My.Application.DoEvents()
    End Sub

    Private Sub ButtonBrowseLocalFile_Click(sender As Object, e As EventArgs)

        ' Clearing FileName first means a cancelled dialog returns an empty name, and the check
        ' below then keeps the previous path.
        OpenFileDialogLocalFile.FileName = ""

        OpenFileDialogLocalFile.Title = "AlertMe"
        OpenFileDialogLocalFile.ShowReadOnly = True

        OpenFileDialogLocalFile.Filter = "All Files (*.*)|*.*"

        Dim result = OpenFileDialogLocalFile.ShowDialog
        Dim strLocalFile As String = OpenFileDialogLocalFile.FileName

        ' The status is cleared even when the dialog is cancelled.
        ClearStatus()

        If strLocalFile <> "" Then TextBoxBrowseLocalFile.Text = strLocalFile

    End Sub

    Private Sub ButtonOpenSharepointURL_Click(sender As Object, e As EventArgs)
        If TextBoxSharepointURL.Text <> "" Then OpenURL(TextBoxSharepointURL.Text, True)
    End Sub

    Private Sub ButtonListFiles_Click(sender As Object, e As EventArgs)

        ' Without a connection only a warning box is shown and no remote call is made, but the
        ' debug box is still scrolled.
        If bIsConnected = False Then
            Dim result = MsgBox("AlertMe! Connect First!", MsgBoxStyle.Exclamation)
        Else

            Call ShowStatusWorking()

            If objJNClassSharepoint.GetFolderFiles(TextBoxLibraryName.Text, "AlertMe") Then

                ShowDebugInfo(objJNClassSharepoint.LastValue)
                Call ShowStatusSuccess()

            Else

                ShowDebugInfo(objJNClassSharepoint.LastError)

                ' The not-connected status is chosen by matching this exact text in LastError,
                ' including its leading space, so a different wording falls through to the generic
                ' error status.
                If objJNClassSharepoint.LastError.Contains(" Connection not yet established.") Then

                    Call ShowStatusNotConnected()

                Else

                    Call ShowStatusError()

                End If

            End If

        End If

        TextBoxDebug.SelectionStart = TextBoxDebug.Text.Length
        TextBoxDebug.ScrollToCaret()

    End Sub

    ''' <summary>
    ''' Follows the same flow as ButtonListFiles_Click but calls ListFolderContents.
    ''' </summary>
    Private Sub ButtonListFolders_Click(sender As Object, e As EventArgs)

        If bIsConnected = False Then
            Dim result = MsgBox("AlertMe! Connect First!", MsgBoxStyle.Exclamation)
        Else

            Call ShowStatusWorking()

            If objJNClassSharepoint.ListFolderContents(TextBoxLibraryName.Text, "Folders") Then
                ShowDebugInfo(objJNClassSharepoint.LastValue)

                Call ShowStatusSuccess()

            Else

                ShowDebugInfo(objJNClassSharepoint.LastError)

                If objJNClassSharepoint.LastError.Contains(" Connection not yet established.") Then

                    Call ShowStatusNotConnected()

                Else

                    Call ShowStatusError()

                End If

            End If

        End If

        TextBoxDebug.SelectionStart = TextBoxDebug.Text.Length
        TextBoxDebug.ScrollToCaret()

    End Sub

    Private Sub ButtonUploadWithFolderCheck_Click(sender As Object, e As EventArgs)

        ' Backslashes become forward slashes, so a Windows-style entry such as Shared\Reports is
        ' checked and used as Shared/Reports.
        TextBoxFolderName.Text = Replace(TextBoxFolderName.Text, "\", "/")

        If TextBoxFolderName.Text = vbNullString Then
            ShowStatusError()
            ShowDebugInfo("AlertMe No Sharepoint Upload FileName Defined")

            TextBoxDebug.SelectionStart = TextBoxDebug.Text.Length
            TextBoxDebug.ScrollToCaret()
            Exit Sub
        End If

        If TextBoxBrowseLocalFile.Text = vbNullString Then
            ShowStatusError()
            ShowDebugInfo("AlertMe No Local File Defined")

            TextBoxDebug.SelectionStart = TextBoxDebug.Text.Length
            TextBoxDebug.ScrollToCaret()
            Exit Sub
        End If

        If Not IO.File.Exists(TextBoxBrowseLocalFile.Text) Then
            ShowStatusError()
            ShowDebugInfo("No Local File to upload")

            TextBoxDebug.SelectionStart = TextBoxDebug.Text.Length
            TextBoxDebug.ScrollToCaret()
            Exit Sub
        End If

        ShowStatusWorking()
        ShowDebugInfo("AlertMe")

        'check if the directory exists or can be created
        If Not objJNClassSharepoint.CreateDirectoryIfNotExist(TextBoxFolderName.Text) Then

            ShowDebugInfo(objJNClassSharepoint.LastError)
            ShowStatusError()

        Else

            ShowDebugInfo(objJNClassSharepoint.LastValue)
            ' UploadFile checks the local file again and replaces the Working status with its own
            ' success or error status.
            Call UploadFile()

        End If

        TextBoxDebug.SelectionStart = TextBoxDebug.Text.Length
        TextBoxDebug.ScrollToCaret()

    End Sub

#End Region

End Class
