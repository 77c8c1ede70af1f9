Imports System.IO
Imports Chilkat

Partial Public Class frmDebugSharepoint
    Inherits System.Windows.Forms.Form

    'New elsavex.net Sharepoint utility class

    Private Sub ButtonAuthenticate_Click(sender As Object, e As EventArgs)
        'Make sure we have credentials
        If TextBoxPassword.Text = "" Or TextBoxUserID.Text = "" Or TextBoxURL.Text = "" Then
            LogMessageToFile("Sharepoint testing failed to authenticate due to blank username, password, or URL.", "", False)
            MessageBoxShowError("Please make up your mind. The elsavex.net project can't read your mind. You must enter a value for Sharepoint UserID, Password, AND URL.")
            Exit Sub
        End If

        'Disable the UI so they don't click buttons in the middle of login
        LockUI(Me)

        'Update the status bar
        UpdateStatusBarLeft(Me, "Attempting to authenticate to Sharepoint...")

        'Turn on the wait cursor
        Me.Cursor = Cursors.WaitCursor

        'Spit out an update to the log file
        LogMessageToFile("Attempting to establish an HTTP connection to Sharepoint server with URL: " & TextBoxURL.Text & " as UserID: " & TextBoxUserID.Text, "", False)

        'See if we have a working directory set yet
        If strJNSharepointUtilityINILocation <> "" Then
            'We have a folder
            Try
                'Only update the INI file if it already exists.
                If My.Computer.FileSystem.FileExists(strJNSharepointUtilityINILocation) = True Then
                    'Save an ini to file system so we have something
                    WritePrivateProfileString(strJNSharepointUtilityINISection, "UserName", TextBoxUserID.Text, strJNSharepointUtilityINILocation)
                    WritePrivateProfileString(strJNSharepointUtilityINISection, "Password", TextBoxPassword.Text, strJNSharepointUtilityINILocation)
                    WritePrivateProfileString(strJNSharepointUtilityINISection, "URL", TextBoxURL.Text, strJNSharepointUtilityINILocation)

                    'Update log file
                    LogMessageToFile("Updating jnSharepointUtility.ini now just in case we can't connect, so it's prepopulated for the next time we start up.", "", False)
                    LogMessageToFile("jnSharepointUtility.ini location: " & strJNSharepointUtilityINILocation, "", False)
                End If
            Catch ex As Exception
            End Try
        End If

        'Authenticate to Sharepoint
        objJNClassSharepoint.sUserID = TextBoxUserID.Text
        objJNClassSharepoint.sPassword = TextBoxPassword.Text
        objJNClassSharepoint.sURL = TextBoxURL.Text

        'Check to see if we've connected successfully
        If objJNClassSharepoint.Connect() = False Then
            'We failed somewhere, log it.
            LogMessageToFile("Can't connect to Sharepoint URL: " & TextBoxURL.Text & " as UserID: " & TextBoxUserID.Text & " error: " & objJNClassSharepoint.LastError, "", False)

            'Go back to the default cursor
            Me.Cursor = Cursors.Default

            'Tell the user we are going to kick them back to login
            MessageBoxShowExclamation("Can not login to Sharepoint server. Go back to login menu?")

            'Enable the UI
            UnlockUI(Me)

            Exit Sub
        End If

        'We have a connection.
        'Update log file
        LogMessageToFile("elsavex.net Sharepoint utility successful connected to Sharepoint Server.", "", False)

        'We connected, so activate the tabstrip
        TabSharepointFunctions.Enabled = True
        ButtonSharepointTools.Enabled = True
        ButtonSharepointLogout.Enabled = True

        'Go back to the default cursor
        Me.Cursor = Cursors.Default

        'kill the logout button
        ButtonLogout.Enabled = False

        'Don't allow double connect
        bIsConnected = True
        'Update the toolbar icons and such
        UpdateToolbar(Me)

        'Update the status bar
        UpdateSharepointStatusBar(Me)

        'Update the status bar
        UpdateStatusBarLeft(Me, "")
    End Sub
End Class
