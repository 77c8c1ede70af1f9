''' <summary>
''' A dialog that gathers database connection values (user ID, password, ODBC data source and
''' database), prefills them from stored registry settings and saves them back when Next is pressed.
''' On load it can list the machine's ODBC data sources in the DSN combo, adds autocomplete
''' suggestions from application settings, then fills the fields from the "DB_Object" registry
''' values. The radio buttons choose which fields can be edited. strLastButton records which button
''' closed the form, so the caller can read it after the dialog closes.
''' </summary>
Public Class frmAdvancedDataConnectionReplaceAll
    ''' <summary>
    ''' Stays empty if the form is closed without either button, so callers see neither "Cancel" nor
    ''' "Next".
    ''' </summary>
    Public strLastButton As String = ""

    Private Sub JnButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonCancel.Click
        strLastButton = "Cancel"
        Me.Close()
    End Sub

    Private Sub JnButtonNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonNext.Click
        strLastButton = "Next"
        ' All four fields are saved whichever radio button is checked; the password is stored
        ' encrypted and decrypted again in the Load handler.
        SaveRegSetting("DB_Object", "User ID", txtID.Text)
        SaveRegSetting("DB_Object", "Password", EncryptString(txtPassword.Text, ""))
        SaveRegSetting("DB_Object", "DSN", cboDSN.Text)
        SaveRegSetting("DB_Object", "Database", txtDatabase.Text)
        Me.Close()
    End Sub
    Private Sub frmAdvancedDataConnectionReplaceAll_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objRegKey As Microsoft.Win32.RegistryKey = Nothing
        Try
            ' The DSN list is loaded unless the setting is exactly "False", so a missing or any
            ' other value still loads it.
            If GetRegSetting("Settings", "ImportDSN") <> "False" Then
                ' On a 64-bit system this reads the Wow6432Node view, which holds the 32-bit ODBC
                ' data source list.
                If Environment.Is64BitOperatingSystem = True Then
                    objRegKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\ODBC\ODBC.INI\ODBC Data Sources", False)
                Else
                    objRegKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\ODBC\ODBC.INI\ODBC Data Sources", False)
                End If
                Dim c As DevComponents.DotNetBar.Controls.ComboBoxEx = cboDSN
                FillComboFromRegistry(c, objRegKey)
                cboDSN = c
            End If
        Catch exError As Exception
            ' Any failure while reading the DSN list is reported, and loading then continues with
            ' autocomplete and the stored values.
            MessageBox.Show("frmAdvancedDataConnectionReplaceAll getODBC DSNs Error: ")
        End Try

        Dim k As System.Collections.Specialized.StringEnumerator
        k = My.Settings.lUserIDs.GetEnumerator
        While k.MoveNext()
            Dim sUserID As String
            sUserID = k.Current
            ' Suggestions are trimmed before they are added, so stored entries with stray spaces
            ' still match typed text.
            txtID.AutoCompleteCustomSource.Add(Trim(sUserID))
        End While


        Dim k2 As System.Collections.Specialized.StringEnumerator
        k2 = My.Settings.lDatabases.GetEnumerator
        While k2.MoveNext()
            Dim sDB As String
            sDB = k2.Current
            txtDatabase.AutoCompleteCustomSource.Add(Trim(sDB))
        End While

        Me.txtID.Text = GetRegSetting("DB_Object", "User ID")
        Me.txtPassword.Text = DecryptString(GetRegSetting("DB_Object", "Password"), "")
        Me.cboDSN.Text = GetRegSetting("DB_Object", "DSN")
        Me.txtDatabase.Text = GetRegSetting("DB_Object", "Database")

        ' A stored value of "0" is shown as an empty field, for example a User ID read back as "0"
        ' is cleared.
        If txtID.Text = "0" Then
            txtID.Text = ""
        End If

        If txtPassword.Text = "0" Then
            txtPassword.Text = ""
        End If

        If cboDSN.Text = "0" Then
            cboDSN.Text = ""
        End If

        If txtDatabase.Text = "0" Then
            txtDatabase.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Each radio handler first disables all four inputs, then enables only its own field, or all
    ''' four for jnRadioButtonAll.
    ''' </summary>
    Private Sub jnRadioButtonAllOff()
        cboDSN.Enabled = False
        txtDatabase.Enabled = False
        txtPassword.Enabled = False
        txtID.Enabled = False
    End Sub
    Private Sub jnRadioButtonAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles jnRadioButtonAll.CheckedChanged
        ' Only the newly checked button acts, so the unchecking event from the previous button
        ' does nothing.
        If jnRadioButtonAll.Checked Then
            jnRadioButtonAllOff()
            cboDSN.Enabled = True
            txtDatabase.Enabled = True
            txtPassword.Enabled = True
            txtID.Enabled = True
        End If
    End Sub

    Private Sub jnRadioButtonID_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles jnRadioButtonID.CheckedChanged
        If jnRadioButtonID.Checked Then
            jnRadioButtonAllOff()
            txtID.Enabled = True
        End If
    End Sub

    Private Sub jnRadioButtonPassword_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles jnRadioButtonPassword.CheckedChanged
        If jnRadioButtonPassword.Checked Then
            jnRadioButtonAllOff()
            txtPassword.Enabled = True
        End If
    End Sub

    Private Sub jnRadioButtonDataSource_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles jnRadioButtonDataSource.CheckedChanged
        If jnRadioButtonDataSource.Checked Then
            jnRadioButtonAllOff()
            cboDSN.Enabled = True
        End If
    End Sub

    Private Sub jnRadioButtonDatabase_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles jnRadioButtonDatabase.CheckedChanged
        If jnRadioButtonDatabase.Checked Then
            jnRadioButtonAllOff()
            txtDatabase.Enabled = True
        End If
    End Sub
End Class
