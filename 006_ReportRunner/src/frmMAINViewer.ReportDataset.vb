Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.Windows.Forms
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports System.Threading
Imports System.Drawing.Printing
Imports System.DirectoryServices
Imports System.Net.Mail
Imports Microsoft.Win32
Imports System.Management
Imports System.ServiceProcess

Partial Public Class frmMAINViewer

    Inherits DevComponents.DotNetBar.Office2007RibbonForm

#Region " GUI Functionality "

    '==================================================================================
    '   BUTTON CLICK TO RE-RUN REPORT WITH ADVANCED OPTIONS
    '==================================================================================
    Private Sub ButtonAdvanced_Click(ByVal sender As Object, ByVal e As EventArgs)

        '======================================================================================
        '   Determine the currently selected report file name, using the row highlight
        '   of the list view control.
        '======================================================================================
        If ListView1.SelectedItems().Count = 0 Then
            jnDialog.ShowError(ERR_202_MUST_SELECT_REPORT_FIRST)   ' = "You must select a report from the list to modify first."
        Else

            '==================================================================================
            '   Prepare the report path for the TaskData object.
            '==================================================================================
            Dim strCurrentReportFileName As String = GetCurrentReportFileName()


            '======================================================================================
            '----- Ensure that only ONE REPORT RUNNER process attempts to re-run the same report!!!
            '
            '======================================================================================
            Dim Classmutex As jnClassMutex = New jnClassMutex
            ' The mutex name carries the report file name, so only instances working on the same
            ' report wait for each other. Different reports can be re-run at the same time.
            Classmutex._MutexName = "Report_Runner_PREVIEW_REPORT_" & _
                                    strCurrentReportFileName

            Classmutex._WaitTimeInSeconds = WAIT_SECONDS

            If Classmutex.GetMutex Then

                ' Any exception from the next two steps is caught here, including an empty Tasks
                ' table. The error is shown and the dialog below is not opened; the integrity check still runs.
                Try
                    ' This assumes the Tasks table holds its task in row 0. The same row is read
                    ' again when the list selection changes.
                    ReportRunnerDataset.Tasks.Rows(0).Item("ACTIVE") = ACTIVE_TRUE

                    '---------- Open the display form that allows the user to interactively
                    '           choose data selection criteria for the re-run of the report.
                    ViewReportWithAdvancedOptions(s_CurrentTask, Me)


                Catch ex As Exception
                    jnDialog.ShowError(ex.Message)
                    Classmutex.ReleaseMutex(False)
                    GoTo CheckIntegrity
                End Try


                '======================================================================================
                '   Now, prepare the frmAdvancedDataConnectionForViewer form so that it loads with
                '   the currently selected report.
                '======================================================================================
                Dim aFrmAdvancedDataConnection As frmAdvancedDataConnectionForViewer = frmAdvancedDataConnectionForViewer

                '----- The report name panel inherits the bookmarks of the selected report.
                jnBookmarks.InheritBookmarksFromColumn(aFrmAdvancedDataConnection.pnlReportName, strCurrentReportFileName)
                frmAdvancedDataConnectionForViewer.strReportFileName = strCurrentReportFileName

                '----- Now run the advanced Panel Window dialog for entry of data selection
                '      parameters and also the report output format.
                Dim dlgResult As DialogResult = frmAdvancedDataConnectionForViewer.ShowDialog(Me)
                ' This is the form's default instance. Disposing it here means the next access
                ' creates a fresh form, so no field values carry over from one re-run to the next.
                frmAdvancedDataConnectionForViewer.Dispose()

                ' Only an OK result marks the connection info as set. Cancel or closing the dialog
                ' leaves the flag False.
                bAdvancedDataConnectionInfoSet = (dlgResult = Windows.Forms.DialogResult.OK)

                jnBookmarks.RefreshBookmarkValueCache(Me, Me, Nothing)
                ' The mutex is held until after the dialog closes and the bookmark cache is
                ' refreshed. This keeps the whole editing session exclusive for this report.
                Classmutex.ReleaseMutex(bAdvancedDataConnectionInfoSet)
            Else
                ' This is reached when the mutex was not obtained within the wait time. Nothing is
                ' re-run in that case.
                jnDialog.ShowError(Classmutex.sErrStr)
            End If

            If Classmutex IsNot Nothing Then
                Classmutex = Nothing
            End If

            '=================================================================================
            '----- Check the integrity of the application for the re-run report.
            '==================================================================================
CheckIntegrity:
            Dim bReRunShouldProceed As Boolean = (jnEnvironment.CheckForAppIntegrity(strCurrentReportFileName, "ButtonAdvanced_Click(): 3040", APP_DO_NOTHING))

        End If
    End Sub

    Private Sub ListViewExReportFileList_SelectedIndexChanged(sender As System.Object, e As System.EventArgs)

        '---------------------------------------------------------------------------------------------
        '   Without changing the current directory, auto update the command button images
        '   to reflect the status of the report output.
        '---------------------------------------------------------------------------------------------
        If gSettings.gExtraDebugLogging Then
            jnLog.Log("==== ListView1_SL.ItemChanged() ======================{0}")
        End If

        '---------- Determine the currently selected report.
        Dim strSelectedTaskName As String = GetCurrentReportFileName()


        ' The output status is shown only when the report's settings file exists in the
        ' application settings directory. Otherwise the View button keeps its current state.
        If File.Exists(FileIO.GetFullPath(REPORT_RUNNER_2030_APP_SETTINGS_DIRECTORY,
                                          strSelectedTaskName,
                                          FILE_EXTENSION_SRI,
                                          "ListViewExReportFileList_SelectedIndexChanged(): 5135")) Then
            If frmAdvancedDataConnection.GetStatus(RR_STATUS_VARIABLES) Then

                '---------- Sometimes text box values are simply bound to the ovbReportObject after the data was saved.
                If Not frmAdvancedDataConnection.IsVisible() Then

                    '---------- This method turns off the PDf=true option if the currently selected report is not PDF based.
                    Report_Runner.[Global].CleanupCrystalReportDocumentTypeAttributes(ReportRunnerDataset)

                    ' The colour is reset before the caption and image are chosen, so a colour
                    ' left from an earlier selection does not remain.
                    cmdView.BackColor = Color.FromKnownColor(REPORTOPTIONS_COLOR_DEFAULT)

                    ' Only the PDF option gets the PDF wording and image. Every other Crystal type
                    ' falls through to the text variant.
                    If (ReportRunnerDataset.Tasks.Rows(0).Item("CRYSTALTYPEOPTION") = CRYSTALTYPEOPTION_PDF) Then
                        cmdView.Text = "Waiting to capture PDF Format Report Output."
                        cmdView.Image = MY_RESOURCE_IMAGEGREYVIEWPDF
                    Else
                        cmdView.Text = "Waiting to capture Text Report Output."
                        cmdView.Image = MY_RESOURCE_IMAGEGREYVIEWTXT
                    End If

                    ' AndAlso reads the option flag only when _DATATAKENOW is present. The item is
                    ' shown bold only when both conditions hold.
                    Bold_Or_Unbold_ReportItem(chkCreateAStandardCrystal2010TextFile,
                                              Not IsDBNull(ReportRunnerDataset.Tasks.Rows(0).Item("_DATATAKENOW")) AndAlso
                                              Not IsDBNull(ReportRunnerDataset.Tasks.Rows(0).Item("Crystal2010TextFile")) AndAlso
                                              ReportRunnerDataset.Tasks.Rows(0).Item("Crystal2010TextFile"))

                    Bold_Or_Unbold_ReportItem(chkDeleteTextOutputFilesAfterImport,
                                              Not IsDBNull(ReportRunnerDataset.Tasks.Rows(0).Item("_DATATAKENOW")) AndAlso
                                              Not IsDBNull(ReportRunnerDataset.Tasks.Rows(0).Item("_DELETETEXTFILEIMPORTED")) AndAlso
                                              ReportRunnerDataset.Tasks.Rows(0).Item("_DELETETEXTFILEIMPORTED"))

                    Bold_Or_Unbold_ReportItem(chkCreateAStandardCrystal8TextFile,
                                              Not IsDBNull(ReportRunnerDataset.Tasks.Rows(0).Item("_DATATAKENOW")) AndAlso
                                              Not IsDBNull(ReportRunnerDataset.Tasks.Rows(0).Item("Crystal8TextFile")) AndAlso
                                              ReportRunnerDataset.Tasks.Rows(0).Item("Crystal8TextFile"))

                    Bold_Or_Unbold_ReportItem(chkExportToCSVFile,
                                              Not IsDBNull(ReportRunnerDataset.Tasks.Rows(0).Item("_DATATAKENOW")) AndAlso
                                              Not IsDBNull(ReportRunnerDataset.Tasks.Rows(0).Item("_EXPORTTOCSVFILE")) AndAlso
                                              ReportRunnerDataset.Tasks.Rows(0).Item("_EXPORTTOCSVFILE"))

                    ' The inventory flag is read from a separate dataset and has no _DATATAKENOW
                    ' guard, unlike the other options.
                    Bold_Or_Unbold_ReportItem(chkProductInventory,
                                              ReportRunnerInventoryDataset.Tasks.Rows(0).Item("_ISPRODUCTINVENTORY"))

                    '---------- Only allow the user to delete the final Crystal output text
                    '           file if the user has requested that the Crystal 8 text file
                    '           is also created.
                    chkDeleteCrystal8OutputTextFile.Enabled = chkCreateAStandardCrystal8TextFile.Checked
                End If

                ' View is enabled whenever the status read succeeds, even while the advanced form
                ' is visible and the captions above were skipped.
                Me.cmdView.Enabled = True
            End If
        End If

        If gSettings.gExtraDebugLogging Then
            jnLog.Log("====ListView1_SL.ItemChanged(){7}")
        End If

        ' This runs whether or not the settings file exists, so the command buttons are always
        ' reinitialised on a selection change.
        jnMainProcess.InitializeCommandButtons(Me)

        If gSettings.gExtraDebugLogging Then
            jnLog.Log("====ListView1_SL.ItemChanged(){7}")
        End If

    End Sub

    '==================================================================================
    '   Button View Log File Click
    '==================================================================================
    Friend Sub ButtonItemViewLogFile_Click(ByVal sender As Object, ByVal e As EventArgs)

        '----- Display only if debug is enabled for the current REPORT RUNNER instance.
        If ReportRunner.bDebugLogOn Then
            ' Process.Start on a file name opens the log with the program Windows associates with
            ' its extension.
            System.Diagnostics.Process.Start(ReportRunner.strProductLogFileName)
        Else
            '----- "Debug logging has been disabled!"
            jnDialog.ShowError(INFO_432_DEBUG_LOG_DISABLED)
        End If
    End Sub

    '==================================================================================
    '----- Launch SSL licensing manager.
    '==================================================================================
    Private Sub ButtonItemLicensingManager_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        '----- Continue only if report folder openned.
        If ValidateLicence(gSettings.gCustomerName, VALIDATE_FOLDER_NOT_OPEN, APP_SSL_MANAGER) Then

            '----- Check the licensing file name from the application configuration file.
            File.Exists(gSettings.gReportRunner2030LicensingFileName)


            '---------------------------------------------------------------------------------------------------------
            '----- Ensure that only one instance accesses the connection information.
            Dim Classmutex As jnClassMutex = New jnClassMutex
            ' This name is fixed rather than per report, so every instance waits on this one
            ' dialog, whatever report is selected.
            Classmutex._MutexName = "Labor_Data_2030"
            Classmutex._WaitTimeInSeconds = WAIT_SECONDS

            If Classmutex.GetMutex Then
                ViewReportWithAdvancedOptions(s_CompanyTask, Me)

                '---------- Now run the complete dialog.
                Dim dlgResult As DialogResult = frmAdvancedDataConnection.ShowDialog(Me)
                frmAdvancedDataConnection.Dispose()

                '----- Now release the System Level Mutex so that other instances of Report Runner can now 
                '      continue with their tasks.
                Classmutex.ReleaseMutex(bAdvancedDataConnectionInfoSet)

            Else
                '---------- Shut down
                jnDialog.ShowError(Classmutex.sErrStr)  ' = "Unable to access connection information because another instance of REPORT RUNNER is running."   
            End If

            If Classmutex IsNot Nothing Then
                Classmutex = Nothing
            End If

        End If

    End Sub

    '==================================================================================
    '----- Button Company Information Click
    '==================================================================================
    Private Sub ButtonItemCompanyInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        LaunchMain("-AP", False)
    End Sub

    '---------------------------------------------------------------------------------------------------
    '   Button Record Selection.
    '---------------------------------------------------------------------------------------------------
    Private Sub ButtonRecordSelection_Click(sender As System.Object, e As System.EventArgs)

        '---------------------------------------------------------------------------------------------------
        '   Obtain the current report file being selected.
        '---------------------------------------------------------------------------------------------------
        Dim strCurrentReportFileName As String = GetCurrentReportFileName()

        '---------------------------------------------------------------------------------------------------
        '   Continue only if report file is selected.
        '---------------------------------------------------------------------------------------------------
        If ReportRunner.ValidateLicence(strCurrentReportFileName, VALIDATE_REPORT_FILE_NOT_FOUND) Then

            '---------------------------------------------------------------------------------------------------
            '----- Must load in the connection string into the dataset.
            '---------------------------------------------------------------------------------------------------
            Try
                '---------- Identify the login credentials of the current REPORT RUNNER installation.
                __gReportRunnerInstallationConnectionInfo = GetDataConnectionStringInfoForReportRunner(AUTHORIZE_CURRENT_REPORT_RUNNER_INSTALLATION)

                '---------- Open the display form that allows the user to interactively
                '           choose data selection criteria for the report.
                ViewReportWithAdvancedOptions(s_CurrentTask, Me)

            Catch ex As Exception
                jnDialog.ShowError(ex.Message)
            End Try

        End If     '---------- ReportRunner.ValidateLicence(strCurrentReportFileName, VALIDATE_REPORT_FILE_NOT_FOUND) 

    End Sub

    ''' <summary>
    ''' This returns an empty string when no row is selected, or when the first selected row uses
    ''' the item style for its subitems. Callers must cope with that empty name.
    ''' </summary>
    Private Function GetCurrentReportFileName() As String
        Dim strCurrentReportFileName As String = ""
        For i = 0 To ListView1.Items.Count - 1
            If ListView1.Items.Item(i).Selected Then
                If ListView1.Items.Item(i).UseItemStyleForSubItems() = False Then
                    If CheckIfReportRequiresNoDataSource(remNND(ListView1.Items.Item(i).SubItems(FILE_NAME_COLUMN).Text)) Then
                        strCurrentReportFileName = remNND(ListView1.Items.Item(i).SubItems(FILE_NAME_COLUMN).Text)
                    Else
                        '---------- The report settings file carries the same name as the report
                        '           with the settings file extension.
                        strCurrentReportFileName = IO.Path.ChangeExtension(remNND(ListView1.Items.Item(i).SubItems(FILE_NAME_COLUMN).Text), FILE_EXTENSION_SRI)
                    End If
                End If
                ' The loop stops at the first selected row, even when that row yields no name. Any
                ' later selections are never looked at.
                Exit For
            End If
        Next
        Return strCurrentReportFileName
    End Function

#End Region


End Class
