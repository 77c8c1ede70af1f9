' Administers global monitoring for report runs: on Load it fills the connection string, schema
' and run-type controls from the INI file, and the buttons test a connection, create the
' monitoring tables, or save the settings. Every database button uses
' jnClassReportRunnerStatisticsToSQL in the same order: set _ConnectionString and _DatabaseOwner,
' call jnDBOpenConnection, check _IsConnected and _LastReturnCode, run the action, then
' jnDBCloseConnection. The test button uses the text box values as typed. The create buttons read
' the values stored in the INI file, so edited settings reach them only after the save button has
' written them.
Imports DevComponents.DotNetBar
Imports jnWindowsControlsLibrary

Public Class frmMireNiaAdminGlobalMonitoring

    Private Sub JnButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Restores the saved settings into the controls; the combo index follows the run-type digit (0
    ''' batch, 1 viewer, 2 runner).
    ''' </summary>
    Private Sub frmMireNiaAdminGlobalMonitoring_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Read the current INI settings
        Me.TextBoxConnectionString.Text = clsMiscellaneousSubsAndFunctions.GetINIString(cCrystalREPORTRUNNERInit, cJNCustomerConnectionString)
        Me.TextBoxDBOSchema.Text = clsMiscellaneousSubsAndFunctions.GetINIString(cCrystalREPORTRUNNERInit, cJNDBOSchema)

        '0 means Monitoring Report was run from a STAND-ALONE BATCH
        '1 means Monitoring Report was run from within REPORT VIEWER
        '2 means Monitoring Report was run from within REPORT RUNNER
        If clsMiscellaneousSubsAndFunctions.GetINIString(cCrystalREPORTRUNNERInit, cGlobalMonitoringRunType) = "" Then
            ' An empty value also falls to Case Else below, so the result is index 2 either way.
            Me.ComboBoxBatchOrViewer.SelectedIndex = 2
        End If

        ' Any stored value other than "0", "1" or "2" selects index 2, the Report Runner entry.
        Select Case clsMiscellaneousSubsAndFunctions.GetINIString(cCrystalREPORTRUNNERInit, cGlobalMonitoringRunType)
            Case "0"
                Me.ComboBoxBatchOrViewer.SelectedIndex = 0
            Case "1"
                Me.ComboBoxBatchOrViewer.SelectedIndex = 1
            Case "2"
                Me.ComboBoxBatchOrViewer.SelectedIndex = 2
            Case Else
                Me.ComboBoxBatchOrViewer.SelectedIndex = 2
        End Select

        Dim FormWasJustOpened As Boolean = True

    End Sub

    ''' <summary>
    ''' Builds the global monitoring tables and then the dashboard table, using the INI values
    ''' passed through EncryptOrDecryptConString.
    ''' </summary>
    Private Sub JnButtonCreateTables_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonCreateTables.Click
        Dim JnClass As jnClassReportRunnerStatisticsToSQL = New jnClassReportRunnerStatisticsToSQL
        JnClass._ConnectionString = jnModulepublicmodule.EncryptOrDecryptConString(clsMiscellaneousSubsAndFunctions.GetINIString(cCrystalREPORTRUNNERInit, cJNCustomerConnectionString))
        JnClass._DatabaseOwner = jnModulepublicmodule.EncryptOrDecryptConString(clsMiscellaneousSubsAndFunctions.GetINIString(cCrystalREPORTRUNNERInit, cJNDBOSchema))

        Dim ReturnCode As Boolean = JnClass.jnDBOpenConnection

        ' Both conditions must hold; a failed open leaves _LastErrorMessage for the message in the
        ' Else branch.
        If JnClass._IsConnected And JnClass._LastReturnCode = 0 Then

            Dim CreateDB_ReturnCode As Boolean = JnClass.jnAdmin_CREATE_Global_Monitoring_SQL_Tables(False)

            Dim CreateDashboardDBReturnCode As Boolean = JnClass.jnAdmin_CREATE_Global_Monitoring_Dashboard_Table

            ' This reads the return code left by the dashboard-table call, the last call made; the
            ' Boolean results of both create calls are not checked.
            If JnClass._LastReturnCode = 0 Then
                MessageBox.Show("Database tables created successfully!")
            Else
                MessageBox.Show(JnClass._LastErrorMessage)
            End If

            ' Close is only reached when the open succeeded.
            Dim ReturnCodeClose As Boolean = JnClass.jnDBCloseConnection

        Else
            MessageBox.Show(JnClass._LastErrorMessage)
        End If

        JnClass = Nothing
    End Sub

    ''' <summary>
    ''' Saves the settings to the INI file and copies a one-line summary of them to the clipboard.
    ''' </summary>
    Private Sub JnButtonEncryptConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonEncryptConnection.Click
        Dim strRunType As String = ""
        Dim intAttempt As Integer

        Dim strBatchType As String = Trim(Me.ComboBoxBatchOrViewer.Text)

        ' The texts must match the combo items exactly; unmatched text gives run type "0", whereas
        ' Load defaults an unknown stored value to 2.
        If strBatchType = "Stand-alone Batch DIY Reports (Use Direct Connection)" Then
            strRunType = "0"
        ElseIf strBatchType = "Report Viewer Reports (Requires an existing SQL Designer connection)" Then
            strRunType = "1"
        ElseIf strBatchType = "Report Runner Reports (Supports existing connections OR creates new ones)" Then
            strRunType = "2"
        Else
            strRunType = "0"
        End If

        ' With connection "abc", schema "dbo" and the runner entry this gives
        ' "ConnectionString=abc; DBOSchema=dbo; RunType=2;"; only the connection string is
        ' trimmed.
        Me.TextBoxGMIniData.Text = "ConnectionString=" & Format(Trim(Me.TextBoxConnectionString.Text)) & "; DBOSchema=" & Format(Me.TextBoxDBOSchema.Text) & "; RunType=" & Format(strRunType) & ";"

        'Copy the INI data to the clipboard, retrying while the clipboard is busy
        intAttempt = 0
        ' Attempts 1 to 9 try SetText. An exception calls DoEvents so pending messages are
        ' processed before the next try, and attempt 10 exits, so there are at most nine tries.
        ' Empty text skips the copy and leaves at once.
        Do
            intAttempt += 1
            If intAttempt >= 10 Then
                Exit Do
            End If
            Try
                If Trim(Me.TextBoxGMIniData.Text) <> "" Then
                    Clipboard.SetText(Trim(Me.TextBoxGMIniData.Text))
                    MessageBox.Show("The Global Monitoring INI data was copied to the clipboard.")
                End If
                Exit Do
            Catch ex As Exception
                My.Application.DoEvents()
            End Try
        Loop

        ' The INI is written whether or not the clipboard copy worked, with the text box values
        ' stored as typed.
        clsMiscellaneousSubsAndFunctions.WriteINI(cCrystalREPORTRUNNERInit,
                               cJNCustomerConnectionString, Me.TextBoxConnectionString.Text, False)

        clsMiscellaneousSubsAndFunctions.WriteINI(cCrystalREPORTRUNNERInit,
                               cJNDBOSchema, Me.TextBoxDBOSchema.Text, False)

        clsMiscellaneousSubsAndFunctions.WriteINI(cCrystalREPORTRUNNERInit,
                               cGlobalMonitoringRunType, strRunType, False)

    End Sub

    ''' <summary>
    ''' Tests the typed values directly, without the INI or EncryptOrDecryptConString, so a
    ''' connection can be checked before it is saved.
    ''' </summary>
    Private Sub JnButtonTestSQLConnectionString_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonTestSQLConnectionString.Click
        My.Forms.jnSplashScreen.JnLabelSplashMessage.Text = "Testing the SQL connection, please wait..."
        My.Forms.jnSplashScreen.Show(Me)

        Dim JnClass As jnClassReportRunnerStatisticsToSQL = New jnClassReportRunnerStatisticsToSQL
        JnClass._ConnectionString = Trim(Me.TextBoxConnectionString.Text)
        JnClass._DatabaseOwner = Trim(Me.TextBoxDBOSchema.Text)

        Dim ReturnCode As Boolean = JnClass.jnDBOpenConnection

        ' The splash is closed before any result message appears. Disposing it makes the next
        ' My.Forms.jnSplashScreen access create a new instance.
        My.Forms.jnSplashScreen.Close()
        My.Forms.jnSplashScreen.Dispose()

        If JnClass._IsConnected And JnClass._LastReturnCode = 0 Then
            MessageBox.Show("SQL connection tested successfully!")

            Dim ReturnCodeClose As Boolean = JnClass.jnDBCloseConnection

        Else
            MessageBox.Show(JnClass._LastErrorMessage)
        End If

        JnClass = Nothing

    End Sub

    ''' <summary>
    ''' Creates only the dashboard table from the stored INI settings, leaving the other monitoring
    ''' tables untouched.
    ''' </summary>
    Private Sub JnButtonRecreateDashboardTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonRecreateDashboardTable.Click
        Dim JnClass As jnClassReportRunnerStatisticsToSQL = New jnClassReportRunnerStatisticsToSQL
        JnClass._ConnectionString = jnModulepublicmodule.EncryptOrDecryptConString(clsMiscellaneousSubsAndFunctions.GetINIString(cCrystalREPORTRUNNERInit, cJNCustomerConnectionString))
        JnClass._DatabaseOwner = jnModulepublicmodule.EncryptOrDecryptConString(clsMiscellaneousSubsAndFunctions.GetINIString(cCrystalREPORTRUNNERInit, cJNDBOSchema))

        Dim ReturnCode As Boolean = JnClass.jnDBOpenConnection

        If JnClass._IsConnected And JnClass._LastReturnCode = 0 Then

            Dim CreateDB_ReturnCode As Boolean = JnClass.jnAdmin_CREATE_Global_Monitoring_Dashboard_Table

            If JnClass._LastReturnCode = 0 Then
                MessageBox.Show("Dashboard Table created successfully!")
            Else
                MessageBox.Show(JnClass._LastErrorMessage)
            End If

            Dim ReturnCodeClose As Boolean = JnClass.jnDBCloseConnection

        Else
            MessageBox.Show(JnClass._LastErrorMessage)
        End If

        JnClass = Nothing
    End Sub

End Class
