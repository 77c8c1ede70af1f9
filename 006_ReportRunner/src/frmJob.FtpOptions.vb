' Turns the FTP destination settings held as JSON into a short display label and handles several
' form events: toggling the FTP controls, opening the folder of the burst file, picking a JSON
' file, and launching an external console program. That console program's output and error lines
' are passed asynchronously to the ProcessOutput and ProcessError handlers.
Partial Public Class frmJob
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Builds the label by starting with a protocol name and then appending segments. Each value is
    ''' a JSON field read from FTPDestinationSettings, and an empty field counts as unset. For
    ''' example, if the port checks select "sftp", use_passive_mode is "TRUE" and allow_cwd is
    ''' "false", the result is "sftp/Passive/No CD".
    ''' </summary>
    Friend Function jnShowFTPSettings() As String
        Dim FTPSettingsDisplayText As String = ""

        Dim PortString As String = cProjects.jnGetJSONField(Me.FTPDestinationSettings, "port")
        ' The first check in this chain that returns False decides the protocol name. If every
        ' check passes, the label falls back to "ftp".
        If uString.IsValidNumber(PortString, cGlobals.FTPPort) = False Then
            FTPSettingsDisplayText = "ftp"
        ElseIf uString.IsValidNumber(PortString, 4016) = False Then
            FTPSettingsDisplayText = "sftp"
        ElseIf uString.IsValidNumber(PortString, Globals.CPanelFTPPort) = False Then
            FTPSettingsDisplayText = "http"
        ElseIf uString.IsValidNumber(PortString, Globals.CPanelFTPSPort) = False Then
            FTPSettingsDisplayText = "https"
        ElseIf uString.IsValidNumber(PortString, FTPSPort) = False Then
            FTPSettingsDisplayText = "ftps"
        Else
            FTPSettingsDisplayText = "ftp"
        End If

        Dim PassiveString As String = cProjects.jnGetJSONField(Me.FTPDestinationSettings, "use_passive_mode")

        If PassiveString = "" Then
            FTPSettingsDisplayText &= "" 'passive mode not set
        ElseIf PassiveString.ToLower = "true" Then
            FTPSettingsDisplayText &= "/Passive" 'passive mode true
        Else
            FTPSettingsDisplayText &= "/Active" 'passive mode false
        End If

        Dim CWDString As String = cProjects.jnGetJSONField(Me.FTPDestinationSettings, "allow_cwd")
        ' A missing field counts as allowed, so only an explicit non-"true" value adds "/No CD".
        If CWDString = "" OrElse CWDString.ToLower() = "true" Then
            FTPSettingsDisplayText &= "" ' allow cwd not set
        Else
            FTPSettingsDisplayText &= "/No CD" 'CWD disallowed
        End If

        Dim UTF8String As String = cProjects.jnGetJSONField(Me.FTPDestinationSettings, "use_utf8")

        ' Both branches append nothing, so use_utf8 never changes the label.
        If UTF8String = "" OrElse UTF8String.ToLower = "true" Then
            FTPSettingsDisplayText &= "" ' use utf set
        Else
            FTPSettingsDisplayText &= "" ' not using utf
        End If

        Return FTPSettingsDisplayText
    End Function

    Private Sub JnLabelFTPOptions_DoubleClick(sender As Object, e As EventArgs)
        ' Passes Nothing as the event args, so the double-click acts like clicking the choose
        ' button.
        JnButtonChooseFTP_Click(Me, Nothing)
    End Sub

    Private Sub JnButtonControl1_Click(sender As Object, e As EventArgs)
        ' Acts as a toggle. When the box is checked, the label, the button and the checkbox itself
        ' are disabled. Otherwise the label and button are enabled and the box is checked.
        If Me.JnCheckBoxFTP.Checked Then
            SetControlEnabled(Me, JnLabelFTPOptions, False)
            SetControlEnabled(Me, JnButtonChooseFTP, False)
            SetControlEnabled(Me, JnCheckBoxFTP, False)
        Else
            SetControlEnabled(Me, JnLabelFTPOptions, True)
            SetControlEnabled(Me, JnButtonChooseFTP, True)
            Me.JnCheckBoxFTP.Checked = True
        End If
    End Sub

    Private Sub jnLabelBurstFileName_Click(sender As Object, e As EventArgs)
        ' Opens the containing folder only when the trimmed label text names an existing file;
        ' otherwise nothing happens.
        If IO.File.Exists(Trim(jnLabelBurstFileName.Text)) Then

            Process.Start(IO.Path.GetDirectoryName(Trim(jnLabelBurstFileName.Text)))

        End If
    End Sub

    Private Sub JnButtonChooseJSON_Click(sender As Object, e As EventArgs)
        Dim strNewScheduleName As String = ""

        Global_DiagOpenFile.InitialDirectory = gMireNiaFolder
        Global_DiagOpenFile.Title = "Choose JSON..."
        Global_DiagOpenFile.AddExtension = True
        Global_DiagOpenFile.CheckFileExists = True
        Global_DiagOpenFile.DefaultExt = ".json"
        Global_DiagOpenFile.Filter = "JSON (*.json)|*.json"

        Dim oRes As DialogResult = Global_DiagOpenFile.ShowDialog(Me)

        strNewScheduleName = Global_DiagOpenFile.FileName

        If oRes = DialogResult.OK AndAlso strNewScheduleName <> "" Then
            ' Replace removes every occurrence of the user profile path, so a file under the
            ' profile is stored as a relative path.
            JnTextBoxJSONFileLocation.Text = Replace(strNewScheduleName, cUI.WindowsUserProfilePath, "")
        End If

    End Sub

    Private Sub JnButtonCreateToken_Click(sender As Object, e As EventArgs)

        Dim CmdLine As String = ModGlobalFolderPath_AppData_Roaming & "\ocAzureConsole\OneCloudAzureConsoleV2012.exe"
        Dim oProc As Process = Process.GetCurrentProcess()
        Dim oProd As New Process()
        ' The arguments are "Mirenia" followed by the folder and the log file name, joined without
        ' a separator.
        oProd.StartInfo = New ProcessStartInfo(CmdLine, "Mirenia " & gMireNiaFolder & "" & ReportRunner.strProductLogFileName)
        ' Redirecting the output and error streams requires UseShellExecute to be False.
        ' EnableRaisingEvents must be True for Exited to fire.
        oProd.StartInfo.UseShellExecute = False
        oProd.StartInfo.RedirectStandardOutput = True
        oProd.StartInfo.RedirectStandardError = True
        oProd.EnableRaisingEvents = True

        AddHandler oProd.Exited, AddressOf ProcessClosed
        AddHandler oProd.Disposed, AddressOf ProcessClosed
        AddHandler oProd.ErrorDataReceived, AddressOf ProcessError
        AddHandler oProd.OutputDataReceived, AddressOf ProcessOutput

        oProd.Start()
        ' The asynchronous reads can start only after Start. The method returns without waiting
        ' for the process to exit.
        oProd.BeginOutputReadLine()
        oProd.BeginErrorReadLine()

    End Sub

End Class
