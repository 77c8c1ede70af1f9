''' <summary>
''' Lets the user choose one security mode for delivery (none, SSL, TLS or S/MIME) and keeps it in
''' the shared gtmSSLTLS_SecureText store. On load, the form reads the saved flags and certificate
''' entries from that store and checks the matching radio button. On OK, it writes all five entries
''' back, so choosing one mode sets the other flags to False. SetPermissions enables the certificate
''' controls only while S/MIME is selected, and it runs after load, after browsing and on every
''' radio change. strLastButton holds "OK" or "cancel" after those buttons close the form; it stays
''' empty if the form is closed any other way.
''' </summary>
Public Class frmSSLTLSSMIME

    Public strLastButton As String = ""

#Region "JButtonControl"

    Private Sub JnButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonCancel.Click

        ' Cancel writes nothing to the store, so the settings stay exactly as they were loaded.
        strLastButton = "cancel"

        Me.Close()

    End Sub

    Private Sub JnButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonOK.Click

        ' Each branch writes all five keys. If no radio button is checked, nothing is written, but
        ' strLastButton still becomes "OK".
        If RadioButtonNone.Checked = True Then
            ' Modes other than S/MIME store empty certificate and password entries, so paths typed
            ' earlier are dropped even though the disabled text boxes still show them.
            InsertDeliveryStaff(gtmSSLTLS_SecureText, "Secure Sockets Layer (SSL)", "False")
            InsertDeliveryStaff(gtmSSLTLS_SecureText, "Transport Layer Security (TLS)", "False")
            InsertDeliveryStaff(gtmSSLTLS_SecureText, "Secure Multi-Purpose Internet Mail Extensions", "False")
            InsertDeliveryStaff(gtmSSLTLS_SecureText, "Certificate File(s)", "")
            InsertDeliveryStaff(gtmSSLTLS_SecureText, "Password File(s)", "")
        End If

        If RadioButtonSSL.Checked = True Then
            InsertDeliveryStaff(gtmSSLTLS_SecureText, "Secure Sockets Layer (SSL)", "True")
            InsertDeliveryStaff(gtmSSLTLS_SecureText, "Transport Layer Security (TLS)", "False")
            InsertDeliveryStaff(gtmSSLTLS_SecureText, "Secure Multi-Purpose Internet Mail Extensions", "False")
            InsertDeliveryStaff(gtmSSLTLS_SecureText, "Certificate File(s)", "")
            InsertDeliveryStaff(gtmSSLTLS_SecureText, "Password File(s)", "")
        End If

        If RadioButtonTLS.Checked = True Then
            InsertDeliveryStaff(gtmSSLTLS_SecureText, "Secure Sockets Layer (SSL)", "False")
            InsertDeliveryStaff(gtmSSLTLS_SecureText, "Transport Layer Security (TLS)", "True")
            InsertDeliveryStaff(gtmSSLTLS_SecureText, "Secure Multi-Purpose Internet Mail Extensions", "False")
            InsertDeliveryStaff(gtmSSLTLS_SecureText, "Certificate File(s)", "")
            InsertDeliveryStaff(gtmSSLTLS_SecureText, "Password File(s)", "")
        End If

        If RadioButtonSMIME.Checked = True Then
            InsertDeliveryStaff(gtmSSLTLS_SecureText, "Secure Sockets Layer (SSL)", "False")
            InsertDeliveryStaff(gtmSSLTLS_SecureText, "Transport Layer Security (TLS)", "False")
            InsertDeliveryStaff(gtmSSLTLS_SecureText, "Secure Multi-Purpose Internet Mail Extensions", "True")
            ' Only the S/MIME branch keeps the typed values, trimmed and passed through
            ' RemoveSingleQuotes.
            InsertDeliveryStaff(gtmSSLTLS_SecureText, "Certificate File(s)", RemoveSingleQuotes(Trim(TextBoxCertificateFile.Text), ""))
            InsertDeliveryStaff(gtmSSLTLS_SecureText, "Password File(s)", RemoveSingleQuotes(Trim(TextBoxCertificatePassword.Text), ""))
        End If

        strLastButton = "OK"

        Me.Close()

    End Sub

    Private Sub frmSSLTLSSMIME_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The OK handler stores "True" or "False", which CBool converts. Stored text that is not
        ' Boolean or numeric would make CBool throw here.
        Dim booSSL As Boolean = CBool(GetValueByName(gtmSSLTLS_SecureText, "Secure Sockets Layer (SSL)"))
        Dim booTLS As Boolean = CBool(GetValueByName(gtmSSLTLS_SecureText, "Transport Layer Security (TLS)"))
        Dim booSMIME As Boolean = CBool(GetValueByName(gtmSSLTLS_SecureText, "Secure Multi-Purpose Internet Mail Extensions"))

        ' If no flag is True, none of these lines runs and the designer's initial selection stays.
        If booSSL = True Then RadioButtonSSL.Checked = True
        If booTLS = True Then RadioButtonTLS.Checked = True
        If booSMIME = True Then RadioButtonSMIME.Checked = True

        TextBoxCertificateFile.Text = ParseString(GetValueByName(gtmSSLTLS_SecureText, "Certificate File(s)"), "")

        TextBoxCertificatePassword.Text = ParseString(GetValueByName(gtmSSLTLS_SecureText, "Password File(s)"), "")

        ' Setting Checked above already triggers SetPermissions through CheckedChanged. This call
        ' covers the case where no radio button changed state.
        Call SetPermissions()

    End Sub

    Private Sub JnButtonBrowseDirectory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonBrowseCertificateFile.Click

        ' With a path already entered, the dialog opens in that file's folder with the file name
        ' preselected. Otherwise it opens in the shared folder with no file name.
        If ValidateString(Trim(TextBoxCertificateFile.Text)) = True Then
            OpenFileDialog1.InitialDirectory = System.IO.Path.GetDirectoryName(Trim(TextBoxCertificateFile.Text))
            OpenFileDialog1.FileName = System.IO.Path.GetFileName(Trim(TextBoxCertificateFile.Text))
        Else
            OpenFileDialog1.InitialDirectory = GrabMireNiaFolder.gMireNiaFolder
            OpenFileDialog1.FileName = ""
        End If

        OpenFileDialog1.Filter = "Certificate Files (*.pem)|*.pem"

        OpenFileDialog1.CheckFileExists = True
        OpenFileDialog1.CheckPathExists = True

        OpenFileDialog1.Title = "Select Certificate File"

        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then

            ' The text box changes only when the dialog returns OK with a valid name, so
            ' cancelling the dialog leaves the current path as it is.
            If ValidateString(OpenFileDialog1.FileName) = True Then

                TextBoxCertificateFile.Text = OpenFileDialog1.FileName

            End If

        End If

        Call SetPermissions()

    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both the cleared and the newly checked button. SetPermissions
    ''' therefore runs twice per switch, which only sets Enabled again.
    ''' </summary>
    Private Sub RadioButtonNone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonNone.CheckedChanged
        Call SetPermissions()
    End Sub

    Private Sub RadioButtonSSL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonSSL.CheckedChanged
        Call SetPermissions()
    End Sub

    Private Sub RadioButtonTLS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonTLS.CheckedChanged
        Call SetPermissions()
    End Sub

    Private Sub RadioButtonSMIME_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonSMIME.CheckedChanged
        Call SetPermissions()
    End Sub

#End Region

#Region "Common Methods"

    ''' <summary>
    ''' Disabling the controls does not clear their text. The OK handler ignores that text unless
    ''' S/MIME is selected.
    ''' </summary>
    Private Sub SetPermissions()

        If RadioButtonSMIME.Checked = True Then
            TextBoxCertificateFile.Enabled = True
            JnButtonBrowseCertificateFile.Enabled = True
            TextBoxCertificatePassword.Enabled = True
        Else
            TextBoxCertificateFile.Enabled = False
            JnButtonBrowseCertificateFile.Enabled = False
            TextBoxCertificatePassword.Enabled = False
        End If

    End Sub

#End Region

End Class
