' Windows Forms user control that collects database connection details. On construction it may
' fill the DSN combo box from an ODBC registry key, and it loads the user ID and database
' auto-complete lists from saved settings. The context-menu items act on the password box, and a
' validator rejects blank input.
Partial Public Class ctrlDataConnectionInfo

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Try
            ' The DSN list is filled only when the Oracle reporting database is in use; otherwise
            ' cboDSN keeps its designer contents.
            If ReportsDatabaseUseOracle = True Then
                Dim DataBasesKey As Microsoft.Win32.RegistryKey
                ' The ReportingRepository key is read only for a native, non-primary backend;
                ' every other case reads ReportingRepositoryHIE, opened read-only.
                If IsNativeBackend Then
                    If Not IsPrimaryBackend Then
                        DataBasesKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Wow6432Node\ODBC\ODBC.INI\ReportingRepository", False)
                    Else
                        DataBasesKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Wow6432Node\ODBC\ODBC.INI\ReportingRepositoryHIE", False)
                    End If
                Else
                    DataBasesKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Wow6432Node\ODBC\ODBC.INI\ReportingRepositoryHIE", False)
                End If
                FillDsnList(cboDSN, DataBasesKey)
            End If


        Catch ex As Exception
            ' Any failure here, including a missing registry key, is logged and construction
            ' continues, so the auto-complete lists below are still filled.
            WriteErrorLog("New")
        End Try

        For Each dbSourceSchema_Search In My.Settings.SavedUserIDs
            txtID.AutoCompleteCustomSource.Add(dbSourceSchema_Search)
        Next

        For Each dbSourceSchema_Searchtmp In My.Settings.SavedDatabases
            txtDatabase.AutoCompleteCustomSource.Add(dbSourceSchema_Searchtmp)
        Next

        AddHandler cboDSN.DropDown, AddressOf cboDSN_DropDown
    End Sub

    Private Sub UndoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UndoToolStripMenuItem.Click
        txtPassword.Undo()
    End Sub

    Private Sub CopyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem.Click
        txtPassword.Copy()
        ' Copy and Cut refresh the enabled state of Paste afterwards; Paste and the other items do
        ' not.
        SetupContextMenu()
    End Sub

    Private Sub CutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CutToolStripMenuItem.Click
        txtPassword.Cut()
        SetupContextMenu()
    End Sub

    Private Sub PasteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PasteToolStripMenuItem.Click
        txtPassword.Paste()
    End Sub

    Private Sub SelectAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SelectAllToolStripMenuItem.Click
        txtPassword.SelectAll()
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteToolStripMenuItem.Click
        txtPassword.Text = ""
    End Sub

    Private Sub ShowPasswordToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ShowPasswordToolStripMenuItem.Click
        MessageBox.Show(txtPassword.Text)
    End Sub

    Private Sub SetupContextMenu()
        ' Paste is enabled only inside the LAN; (1 <> 0) evaluates to True and (1 = 0) to False.
        If RunningInsideLAN() Then
            PasteToolStripMenuItem.Enabled = (1 <> 0)
        Else
            PasteToolStripMenuItem.Enabled = (1 = 0)
        End If
    End Sub


    Private Sub CustomValidator1_ValidateValue(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.Validator.ValidateValueEventArgs) Handles CustomValidator2.ValidateValue
        ' Text made only of spaces trims to empty and fails validation.
        e.IsValid = (Trim(e.ControlToValidate.Text) <> "")
    End Sub

 
End Class
