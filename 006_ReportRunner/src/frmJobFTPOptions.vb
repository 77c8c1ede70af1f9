''' <summary>
''' A dialog that edits one server's FTP settings in the "FTP" section of the INI store, with every
''' key prefixed by the text in Me.Tag, so the caller must set Tag before showing the form. Load
''' reads the stored values into the controls and fills in defaults. The radio handlers and the
''' key-file browser then adjust the port while the user edits. OK writes every field back before
''' closing. strLastButton tells the caller whether OK or Cancel closed the form.
''' </summary>
Public Class frmJobFTPOptions
    ''' <summary>
    ''' Only the OK and Cancel handlers set this field, so closing the form any other way leaves it
    ''' as "".
    ''' </summary>
    Public strLastButton As String = ""


    Private Sub JnButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonCancel.Click
        strLastButton = cgblnCancel
        Me.Close()
    End Sub

    Private Sub JnButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonOK.Click
        ' The type codes are FTP=3, AuthSSL=2, AuthTLS=1, SSL=4 and SFTP=5, and they must match
        ' the Select Case in Load. If no radio is checked, no type is written and the stored value
        ' is kept.
        If RadioButtonFTP.Checked = True Then InisysIO.WriteINI("FTP", CStr(Me.Tag) & "FTPS Type", "3")
        If RadioButtonAuthSSL.Checked = True Then InisysIO.WriteINI("FTP", CStr(Me.Tag) & "FTPS Type", "2")
        If RadioButtonAuthTLS.Checked = True Then InisysIO.WriteINI("FTP", CStr(Me.Tag) & "FTPS Type", "1")
        If RadioButtonSSL.Checked = True Then InisysIO.WriteINI("FTP", CStr(Me.Tag) & "FTPS Type", "4")
        If RadioButtonSFTP.Checked = True Then InisysIO.WriteINI("FTP", CStr(Me.Tag) & "FTPS Type", "5")

        ' The port is trimmed but not validated. An empty value is stored as empty, and Load turns
        ' it back into 21.
        InisysIO.WriteINI("FTP", CStr(Me.Tag) & "FTP Port", Trim(TextBoxPort.Text))

        If RadioButtonPassive.Checked = True Then
            InisysIO.WriteINI("FTP", CStr(Me.Tag) & "FTP Options", "1")
        Else
            InisysIO.WriteINI("FTP", CStr(Me.Tag) & "FTP Options", "0")
        End If

        InisysIO.WriteINI("FTP", CStr(Me.Tag) & "FTP Allowed Ciphers", Trim(TextBoxXAllowedCiphers.Text))
        InisysIO.WriteINI("FTP", CStr(Me.Tag) & "FTP Protocol", Trim(TextBoxXProtocol.Text))
        InisysIO.WriteINI("FTP", CStr(Me.Tag) & "FTP Data Protection", Trim(TextBoxDataProtection.Text))
        ' The key file path goes through the Encrypted writer, so Load must read it with
        ' ReadINIEncrypted to get it back.
        InisysIO.WriteINIEncrypted("FTP", CStr(Me.Tag) & "FTP Key File", Trim(TextBoxX1KeyFile.Text), True)
        strLastButton = "OK"
        Me.Close()
    End Sub

    Private Sub frmJobFTPOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        JnLabelControlServer.Text = CStr(Me.Tag)

        ' Setting Checked here fires that button's CheckedChanged handler while TextBoxPort is
        ' still empty, so the handler puts in 21 or 22. The stored port read afterwards then
        ' overwrites it, which is why the port must be loaded after the type.
        Select Case InisysIO.ReadINI("FTP", CStr(Me.Tag) & "FTPS Type")
            Case "3"
                RadioButtonFTP.Checked = True

            Case "2"
                RadioButtonAuthSSL.Checked = True

            Case "1"
                RadioButtonAuthTLS.Checked = True

            Case "4"
                RadioButtonSSL.Checked = True

            Case "5"
                RadioButtonSFTP.Checked = True

            ' A missing or unrecognised code falls back to plain FTP.
            Case Else
                RadioButtonFTP.Checked = True
        End Select

        TextBoxPort.Text = InisysIO.ReadINI("FTP", CStr(Me.Tag) & "FTP Port")
        Select Case TextBoxPort.Text
            ' A stored "0" is treated like an empty port, so either one shows 21.
            Case "", "0"
                TextBoxPort.Text = "21"
        End Select

        ' Any value other than "1", including a missing one, selects active mode.
        If InisysIO.ReadINI("FTP", CStr(Me.Tag) & "FTP Options") = "1" Then
            RadioButtonPassive.Checked = True
        Else
            RadioButtonActive.Checked = True
        End If

        TextBoxX1KeyFile.Text = InisysIO.ReadINIEncrypted("FTP", CStr(Me.Tag) & "FTP Key File")
        ' A stored "0" here and in the three fields below is shown as an empty box.
        If TextBoxX1KeyFile.Text = "0" Then TextBoxX1KeyFile.Text = ""

        TextBoxXAllowedCiphers.Text = InisysIO.ReadINI("FTP", CStr(Me.Tag) & "FTP Allowed Ciphers")
        If TextBoxXAllowedCiphers.Text = "0" Then TextBoxXAllowedCiphers.Text = ""

        TextBoxXProtocol.Text = InisysIO.ReadINI("FTP", CStr(Me.Tag) & "FTP Protocol")
        If TextBoxXProtocol.Text = "0" Then TextBoxXProtocol.Text = ""

        TextBoxDataProtection.Text = InisysIO.ReadINI("FTP", CStr(Me.Tag) & "FTP Data Protection")
        If TextBoxDataProtection.Text = "0" Then TextBoxDataProtection.Text = ""

    End Sub

    Private Sub RadioButtonSFTP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonSFTP.CheckedChanged
        If RadioButtonSFTP.Checked = True Then

            JnLabelControl1.Text = "Protocol:"

            ' Only the default port is swapped: "21" or empty becomes "22", while a custom port
            ' such as "2222" is left alone.
            If Trim(TextBoxPort.Text) = "21" Or Trim(TextBoxPort.Text) = "" Then TextBoxPort.Text = "22"
        End If
    End Sub

    Private Sub RadioButtonFTP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonFTP.CheckedChanged
        If RadioButtonFTP.Checked = True Then
            JnLabelControl1.Text = "Protocol:"

            ' This handler and the three below it do the reverse of the SFTP one: "22" or empty
            ' becomes "21".
            If Trim(TextBoxPort.Text) = "22" Or Trim(TextBoxPort.Text) = "" Then TextBoxPort.Text = "21"
        End If
    End Sub

    Private Sub RadioButtonAuthSSL_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonAuthSSL.CheckedChanged
        If RadioButtonAuthSSL.Checked = True Then
            JnLabelControl1.Text = "Protocol:"

            If Trim(TextBoxPort.Text) = "22" Or Trim(TextBoxPort.Text) = "" Then TextBoxPort.Text = "21"
        End If
    End Sub

    Private Sub RadioButtonAuthTLS_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonAuthTLS.CheckedChanged
        If RadioButtonAuthTLS.Checked = True Then
            JnLabelControl1.Text = "Protocol:"

            If Trim(TextBoxPort.Text) = "22" Or Trim(TextBoxPort.Text) = "" Then TextBoxPort.Text = "21"
        End If
    End Sub

    Private Sub RadioButtonSSL_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonSSL.CheckedChanged
        If RadioButtonSSL.Checked = True Then
            JnLabelControl1.Text = "Protocol:"

            If Trim(TextBoxPort.Text) = "22" Or Trim(TextBoxPort.Text) = "" Then TextBoxPort.Text = "21"
        End If

    End Sub

    Private Sub JnButtonBrowseKeyFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonBrowseKeyFiles.Click
        Dim strAppFolder As String = ""

        ' A bare file name gives an empty directory that Directory.Exists rejects, so the dialog
        ' then starts in gAppFolder instead.
        If Me.TextBoxX1KeyFile.Text <> "" AndAlso IO.Directory.Exists(IO.Path.GetDirectoryName(Me.TextBoxX1KeyFile.Text)) Then
            Me.OpenFileDialog1.InitialDirectory = IO.Path.GetDirectoryName(Me.TextBoxX1KeyFile.Text)
        Else
            Me.OpenFileDialog1.InitialDirectory = gCommon.gAppFolder

        End If
        Me.OpenFileDialog1.FileName = Me.TextBoxX1KeyFile.Text
        Me.OpenFileDialog1.Filter = "All Files|*.*"
        Me.OpenFileDialog1.RestoreDirectory = True
        Me.OpenFileDialog1.Title = "Select an Key file"
        ' FileName was preset to the current path, so a cancelled dialog is ignored here; a
        ' chosen path switches to SFTP.
        If Me.OpenFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        strAppFolder = Me.OpenFileDialog1.FileName
        If Not strAppFolder = "" Then
            Me.TextBoxX1KeyFile.Text = strAppFolder
            ' Checking SFTP fires its handler, which only replaces 21 or empty. The next line then
            ' forces 22 anyway, so a custom port such as 2222 also becomes 22.
            Me.RadioButtonSFTP.Checked = True
            Me.TextBoxPort.Text = "22"

        End If
    End Sub
End Class
