' Handles the mail event editor's browse buttons, authentication radio buttons and POP3 test
' button. Two browse handlers share OpenFileDialog1 and reset its directory, title, filter and
' starting name before each use, so one browse never inherits the other's settings.
' RadioButtonShowControls switches the login, server, port, SSL/TLS and token controls between the
' basic-SMTP and anonymous layouts, taking visibility and positions from SettingsReader flags. The
' POP3 test loads the mail settings XML into a DataSet, lays the current form values over one row,
' passes that row to jnClassMailParseAndRun.TestPopSettings and reports the status it leaves.
#Region "Imports"

Imports Report_Runner.ComponentRegistry

#End Region ' Imports

Partial Public Class frmEventsEditorMail
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Button Click Events"

    ''' <summary>
    ''' Lets the user pick a batch file, starting in My Documents, and copies the chosen path into
    ''' txbFileName.
    ''' </summary>
    Private Sub JnButtonBrowseBatchFileName_Click(sender As Object, e As EventArgs)

        ' set the file dialog
        OpenFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments

        ' no file name chosen yet
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Title = ResourceStrings.GetString(230702)
        ' RestoreDirectory is on only when this flag is non-zero.
        OpenFileDialog1.RestoreDirectory = SettingsReader.GetFlag(52592) <> 0
        OpenFileDialog1.Filter = ResourceStrings.GetString(230821)

        ' get the batch file name
        Dim dlgRes As DialogResult = OpenFileDialog1.ShowDialog()
        ' dlgRes is not checked; the outcome is judged by FileName alone, which was cleared above,
        ' so an empty name leaves txbFileName as it was.
        Dim strReturn As String = OpenFileDialog1.FileName
        ' Status is refreshed once the modal dialog has closed.
        gEventSvc.UpdateStatus()

        ' if success
        If strReturn <> "" Then

            txbFileName.Text = strReturn

        End If

    End Sub

    ''' <summary>
    ''' Unlike the batch browse, the dialog starts in gMireNiaFolder with the current JSON text as
    ''' its file name.
    ''' </summary>
    Private Sub JnButtonBrowseJSON_Click(sender As Object, e As EventArgs)

        ' Starts empty so the check below has a defined value even before the dialog runs.
        Dim strReturn As String = ""

        ' set the file dialog
        OpenFileDialog1.InitialDirectory = gEventSvc.gMireNiaFolder

        ' start from the current file name
        OpenFileDialog1.FileName = JnTextBoxJsonFile.Text
        OpenFileDialog1.Title = ResourceStrings.GetString(243971)
        OpenFileDialog1.RestoreDirectory = SettingsReader.GetFlag(52600) <> 0
        OpenFileDialog1.Filter = ResourceStrings.GetString(244038)

        ' get the JSON file name
        Dim dlgRes As DialogResult = OpenFileDialog1.ShowDialog()
        strReturn = OpenFileDialog1.FileName

        ' if success
        If strReturn <> "" Then

            ' Every occurrence of resource string 244091 is removed from the chosen path before it
            ' is stored.
            JnTextBoxJsonFile.Text = strReturn.Replace(ResourceStrings.GetString(244091), "")

        End If

    End Sub


    ''' <summary>
    ''' Both radio handlers defer to SetAuthenticationFrames, so a change to either button refreshes
    ''' the same frames.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs)
        SetAuthenticationFrames()

    End Sub

    Private Sub RadioButtonTokenOAuthAuthentication_CheckedChanged(sender As Object, e As EventArgs)

        SetAuthenticationFrames()

    End Sub

    ''' <summary>
    ''' Each branch sets the same controls from its own block of flags, so every control ends in a
    ''' state that depends only on the mode. A non-zero flag means visible or read-only, and the two
    ''' Top values are used as raw pixel positions.
    ''' </summary>
    Friend Sub RadioButtonShowControls()

        ' if basic authenticate mode for SMTP Mail object
        If RadioButtonBasicSmtpAuthentication.Checked Then

            ' show or hide the login fields
            jnTxtbId.Visible = SettingsReader.GetFlag(52608) <> 0
            JnTextBoxPassword.Visible = SettingsReader.GetFlag(52612) <> 0
            JnTextBoxServer.Visible = SettingsReader.GetFlag(52616) <> 0
            JnTextBoxPort.Visible = SettingsReader.GetFlag(52620) <> 0
            JNLabel32.Visible = SettingsReader.GetFlag(52624) <> 0
            JNLabel31.Visible = SettingsReader.GetFlag(52628) <> 0
            JnLabelLogin.Visible = SettingsReader.GetFlag(52632) <> 0
            txbTokenId.Top = SettingsReader.GetFlag(52636)
            JnTextBoxToken.Top = SettingsReader.GetFlag(52640)
            jnCbUseSsl.Visible = SettingsReader.GetFlag(52644) <> 0
            CheckBoxXUseTls.Visible = SettingsReader.GetFlag(52648) <> 0
            CheckBoxXEncryptionKey.Text = ResourceStrings.GetString(244114)
            JnTextBoxToken.WatermarkText = ResourceStrings.GetString(244151)
            ' In basic mode the token is cleared unless, trimmed and compared case-insensitively,
            ' it equals resource string 238405. For example, " ABC " becomes "abc" before the
            ' comparison.
            If Not String.Equals(Trim(JnTextBoxToken.Text).ToLower(), LCase(ResourceStrings.GetString(238405))) Then
                JnTextBoxToken.Text = ""
            End If

            JnTextBoxToken.ReadOnly = SettingsReader.GetFlag(52652) <> 0
            Return

        Else ' anonymous SMTP Authentication

            ' show or hide the login fields
            jnTxtbId.Visible = SettingsReader.GetFlag(52656) <> 0
            JnTextBoxPassword.Visible = SettingsReader.GetFlag(52660) <> 0
            JnTextBoxServer.Visible = SettingsReader.GetFlag(52664) <> 0
            JnTextBoxPort.Visible = SettingsReader.GetFlag(52668) <> 0
            JNLabel32.Visible = SettingsReader.GetFlag(52672) <> 0
            JNLabel31.Visible = SettingsReader.GetFlag(52676) <> 0
            JnLabelLogin.Visible = SettingsReader.GetFlag(52680) <> 0
            txbTokenId.Top = SettingsReader.GetFlag(52684)
            JnTextBoxToken.Top = SettingsReader.GetFlag(52688)
            jnCbUseSsl.Visible = SettingsReader.GetFlag(52692) <> 0
            CheckBoxXUseTls.Visible = SettingsReader.GetFlag(52696) <> 0
            CheckBoxXEncryptionKey.Text = ResourceStrings.GetString(163296)
            JnTextBoxToken.WatermarkText = ResourceStrings.GetString(163248)
            ' This is the reverse of the basic-mode test: the token is cleared only when it
            ' matches resource string 238405. As a result, that value survives only in basic mode.
            If String.Equals(Trim(JnTextBoxToken.Text).ToLower(), LCase(ResourceStrings.GetString(238405))) Then
                JnTextBoxToken.Text = ""
            End If

            JnTextBoxToken.ReadOnly = SettingsReader.GetFlag(52700) <> 0

        End If

    End Sub

    ' Test the POP3 mail object
    Private Sub JnButtonTestPopSettings_Click(sender As Object, e As EventArgs)

        ' Status report
        JnProgressBarMail.Text = ResourceStrings.GetString(238931)
        JnProgressBarMail.Visible = SettingsReader.GetFlag(52704) <> 0
        ' The bar is centred with integer division, so odd pixel remainders are dropped.
        JnProgressBarMail.Top = (Me.Height - JnProgressBarMail.Height) \ SettingsReader.GetFlag(52708)
        JnProgressBarMail.Left = (Me.Width - JnProgressBarMail.Width * SettingsReader.GetFlag(52712)) \ SettingsReader.GetFlag(52716)
        gEventSvc.UpdateStatus()

        ' read the mail settings
        Dim reader1 As System.Data.DataSet = New System.Data.DataSet()
        ' The mail settings are read fresh from the file in gAppFolder on each test.
        Dim mode As System.Data.XmlReadMode = reader1.ReadXml(gEventSvc.gAppFolder & ResourceStrings.GetString(12910), gEventSvc.gXMLReadMode)

        ' get a dataview of the table
        Dim strView As DataView = New DataView(reader1.Tables(SettingsReader.GetFlag(52720)))

        ' set the values
        strView(SettingsReader.GetFlag(52724))(ResourceStrings.GetString(236062)) = Trim(JnTextBoxPassword.Text)
        ' Form values overwrite columns of the selected row in memory only. Nothing in this method
        ' writes the DataSet back to disk.
        strView(SettingsReader.GetFlag(52728))(ResourceStrings.GetString(236083)) = Trim(JnTextBoxJsonFile.Text)
        ' The token is passed through AccessSecureStrEx with an empty second argument before it is
        ' stored.
        strView(SettingsReader.GetFlag(52732))(ResourceStrings.GetString(236096)) = AccessSecureStrEx(Trim(JnTextBoxToken.Text), "")
        strView(SettingsReader.GetFlag(52736))(ResourceStrings.GetString(217497)) = Trim(JnTextBoxPort.Text)
        strView(SettingsReader.GetFlag(52740))(ResourceStrings.GetString(236167)) = Trim(JnTextBoxServer.Text)

        ' create a new POP3 class instance
        Dim jnClassMail As jnClassMailParseAndRun = New jnClassMailParseAndRun()

        ' test the POP3 settings
        Dim bIsOperational As Boolean = jnClassMail.TestPopSettings(strView(SettingsReader.GetFlag(52744)).Row, SettingsReader.GetFlag(52748) <> 0)

        ' The bar is hidden before any message box, so it does not stay on screen behind the
        ' result.
        JnProgressBarMail.Visible = SettingsReader.GetFlag(52752) <> 0
        gEventSvc.UpdateStatus()

        ' report the result
        If Not jnClassMail._LastStatus Then
            ' The outcome is read from _LastStatus, not from bIsOperational. A failure is both
            ' logged and shown, with _LastMessage appended to each.
            Dim bLogged As Boolean = LogEvent(ResourceStrings.GetString(244238) & jnClassMail._LastMessage)
            MsgBox(ResourceStrings.GetString(244325) & jnClassMail._LastMessage)
        Else
            MsgBox(ResourceStrings.GetString(244412))
        End If

        ' clear the POP3 mail object
        jnClassMail.Dispose()
        ' The mail object is disposed first, and then the local references are released.
        jnClassMail = Nothing
        strView = Nothing
        reader1 = Nothing
    End Sub


#End Region ' Button Click Events

End Class
