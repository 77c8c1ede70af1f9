' Handles ribbon and menu clicks on the batch main form: showing or hiding the style customization
' items, opening the debug log or its folder, opening the licensing and event-rule editors,
' sorting the batch job grid and copying a command line for the current batch. Most switches and
' wait times come from SettingsReader.GetFlag, and a non-zero value is read as true. The licensing
' editor and the three event-rule editors share one pattern: take a named lock through
' jnMutexManager, show the modal form, dispose it, release the lock, then always call CleanUp on
' the holder. The grid sort handler keeps intBatchIsSortedColumn and strBatchIsSortedDirection
' between clicks, so a repeat click on the same header reverses the order.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.IO
Imports System.IO.FileSystemWatcher
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.Management
Imports System.Security.AccessControl
Imports Report_Runner.ComponentRegistry

Partial Public Class frmMAINBatch
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

#Region " Form Level Constants and Variables "

    ' ***********************************************
    ' BatchIsSorted holds whether the colum is sorted; False is not sorted; true is sorted
    ' ***********************************************
    ' ***********************************************
    ' BatchIsSortedColumn holds the column that is sorted
    ' "-1" indicates that the list is not sorted on a particular column.
    ' ***********************************************
    ' ***********************************************
    ' BatchIsSortedDirection holds which direction the data is sorted; either "ASC" or "DESC"
    ' ***********************************************


#End Region

#Region " Procedures and Functions "

#Region " Form Control Procedures "

    ''' <summary>
    ''' hide StyleAndColor Customization
    ''' </summary>
    Private Sub jnHideStyleAndColorCustomization()
        ' Each of the three customization entry points is shown only when its own setting flag is
        ' non-zero, so they can be switched on and off independently.
        RibbonTabItemGroupStyleandColorCustomization.Visible = (SettingsReader.GetFlag(114516) <> 0)
        ButtonItemStyleandColorCustomization.Visible = (SettingsReader.GetFlag(114520) <> 0)
        EditorMenuItemStyleandColorCustomization.Visible = (SettingsReader.GetFlag(114524) <> 0)

    End Sub

    ''' <summary>
    ''' Button Item View Log File
    ''' </summary>
    Friend Sub ButtonItemViewLogFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItemViewLogFile.Click
        ' The log viewer works only while debug logging is on; otherwise the user gets a warning
        ' instead of an attempt to open a file that may not exist.
        If ReportRunner.bDebugLogOn Then
            ' The product log file is opened through OpenHTMLFile, so the log is treated as an
            ' HTML document.
            Call OpenHTMLFile(ReportRunner.strProductLogFileName)
        Else
            Call ReportRunner.jnMessageBox.ShowWarning("Debug LOG feature is NOT turned ON." & vbNewLine & vbNewLine &
                                                       "Cannot perform the requested option!")

        End If
    End Sub

    Private Sub SaveFileDialog1_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SaveFileDialog1.FileOk

        ' When the user confirms a file in the save dialog, the flag that other code reads
        ' afterwards is set from a setting rather than set to a literal True.
        bSaveDialogOKPressed = (SettingsReader.GetFlag(114528) <> 0)

    End Sub

    Private Sub ButtonItemLicensingManager_Click(sender As Object, e As EventArgs) Handles ButtonItemLicensingManager.Click

        If ReportRunner.gDefaultSettings.gCustomerName = "Allow the Licensing Manger to Open" Then
            ReportRunner.jnMessageBox.ShowWarning("Launch Licensing Manager Feature is disabled.")
            Exit Sub
        End If

        Dim bCanEdit As Boolean = ReportRunner.jnXMLFiles.WriteAccessAllowed(ReportRunner.gDefaultSettings.gReportRunner2030LicensingFileName)
        ' The holder carries the lock name and the wait time into jnMutexManager, and it carries
        ' the error text back when the wait fails.
        Dim jnMutexJobHolder As jnClassMutex = jnClassMutex.GetInstance

        jnMutexJobHolder._MutexName = "ReportRunnerLicenseFile"
        jnMutexJobHolder._WaitTimeInSeconds = SettingsReader.GetFlag(114536)

        ' The licensing form is opened only if the named lock is acquired within the configured
        ' number of seconds. This keeps the license file from being edited while another holder of
        ' the same lock name has it.
        If jnMutexManager.WaitOne(jnMutexJobHolder) Then
            ' The label is cleared before LoadLicenseFile runs, so text left from an earlier load
            ' is not shown.
            My.Forms.frmLicensing2030.LabelXLicenseFile.Text = ""
            My.Forms.frmLicensing2030.LoadLicenseFile()
            Dim drLicensing As DialogResult = My.Forms.frmLicensing2030.ShowDialog(Me)
            ' Disposing the My.Forms default instance means the next access builds a new form, so
            ' every opening starts from a fresh load. The lock is released only after disposal, so
            ' it covers the form's whole life.
            My.Forms.frmLicensing2030.Dispose()
            jnMutexManager.ReleaseMutex(jnMutexJobHolder, SettingsReader.GetFlag(114540) <> 0)
        Else
            ReportRunner.jnMessageBox.ShowWarning(jnMutexJobHolder.GetErrorMessage)
        End If

        ' CleanUp runs whether or not the wait succeeded, and the local reference is then dropped.
        jnMutexManager.CleanUp(jnMutexJobHolder)
        jnMutexJobHolder = Nothing
    End Sub

    ''' <summary>
    ''' Button Item Company Info
    ''' </summary>
    Private Sub ButtonItemCompanyInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItemCompanyInfo.Click
        Call LaunchInternetBrowserOrEmailSupport("http://www.vendor-site.example", (SettingsReader.GetFlag(114544) <> 0))
    End Sub

    Private Sub DisplayStatusMessageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DisplayStatusMessageToolStripMenuItem.Click
        Call ReportRunner.jnFormsManagerStatusBar.Create_Status_Message(Me, Me, Nothing, "Thank you for your support!")
    End Sub

    ''' <summary>
    ''' view log file directory
    ''' </summary>
    Private Sub ButtonItemViewLogFileDirectory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItemViewLogFileDirectory.Click
        If ReportRunner.bDebugLogOn Then
            Dim dirLogFiles As String = ""
            ' The folder is first looked up as a "Logs" folder under the application startup path.
            dirLogFiles = ReportRunner.jnWindows.Get_Directory(Application.StartupPath, "Logs")
            ' If the lookup returns the text "LOG FILE DIRECTORY" or the folder is not writable,
            ' the configured application log folder is used instead. VB's Or does not
            ' short-circuit, so WriteAccessAllowed is called in both cases.
            If dirLogFiles = "LOG FILE DIRECTORY" Or ReportRunner.jnXMLFiles.WriteAccessAllowed(dirLogFiles) = False Then
                dirLogFiles = ReportRunner.gDefaultSettings.gAppLogFileFolder
            End If
            Call ReportRunner.jnWindows.ExplorerSelectDirectory(dirLogFiles)
        Else
            Call ReportRunner.jnMessageBox.ShowWarning("Debug LOG feature is NOT turned ON." & vbNewLine & vbNewLine &
                                                       "Cannot perform the requested option!")
        End If
    End Sub

    Private Sub ButtonItemMailEventRules_Click(sender As Object, e As EventArgs) Handles ButtonItemMailEventRules.Click
        ' The rules editor opens only when the license and password check for this feature returns
        ' something other than the configured value. If it doesn't, the click does nothing.
        If CheckLicenseAndPasswordCommon(ReportRunner.mcSECURE_RULES_MAIL_EVENT) <> SettingsReader.GetFlag(114560) Then
            Dim jnMutexJobHolder As jnClassMutex = jnClassMutex.GetInstance

            jnMutexJobHolder._MutexName = "ReportRunnerMailEventRulesFile"
            jnMutexJobHolder._WaitTimeInSeconds = SettingsReader.GetFlag(114564)

            ' The same lock-then-dialog pattern as the licensing editor, under its own lock name,
            ' so mail rules, file trigger rules and SQL trigger rules can each be edited while the
            ' others are locked.
            If jnMutexManager.WaitOne(jnMutexJobHolder) Then
                My.Forms.frmEventsListMail.Icon = My.Resources.MailEventRules
                My.Forms.frmEventsListMail.PictureBoxHeader.Image = Me.ButtonItemMailEventRules.Image
                ' The caption is blanked, and the header image is copied from the ribbon button so
                ' the dialog matches the button that opened it.
                My.Forms.frmEventsListMail.Text = ""
                My.Forms.frmEventsListMail.ShowDialog()
                My.Forms.frmEventsListMail.Dispose()

                jnMutexManager.ReleaseMutex(jnMutexJobHolder, SettingsReader.GetFlag(114568) <> 0)
            Else
                Call ReportRunner.jnMessageBox.ShowWarning(jnMutexJobHolder.GetErrorMessage)
            End If
            jnMutexManager.CleanUp(jnMutexJobHolder)
            jnMutexJobHolder = Nothing
        End If
    End Sub

    Private Sub ButtonItemFileEvents_Click(sender As Object, e As EventArgs) Handles ButtonItemFileEvents.Click
        ' Opens the file trigger rules editor only after the license and password check for file
        ' triggers, using its own lock name and wait time.
        If CheckLicenseAndPasswordCommon(ReportRunner.mcSECURE_RULES_FILE_TRIGGER_BATCH) <> SettingsReader.GetFlag(114572) Then
            Dim jnMutexJobHolder As jnClassMutex = jnClassMutex.GetInstance

            jnMutexJobHolder._MutexName = "ReportRunnerFileTriggerBatchFile"
            jnMutexJobHolder._WaitTimeInSeconds = SettingsReader.GetFlag(114576)

            If jnMutexManager.WaitOne(jnMutexJobHolder) Then
                My.Forms.frmEventsListFiles.Icon = My.Resources.FileEvents
                My.Forms.frmEventsListFiles.PictureBoxHeader.Image = Me.ButtonItemFileEvents.Image
                My.Forms.frmEventsListFiles.Text = ""
                Dim drFileEvents As DialogResult = My.Forms.frmEventsListFiles.ShowDialog()
                My.Forms.frmEventsListFiles.Dispose()

                jnMutexManager.ReleaseMutex(jnMutexJobHolder, SettingsReader.GetFlag(114580) <> 0)
            Else
                Call ReportRunner.jnMessageBox.ShowWarning(jnMutexJobHolder.GetErrorMessage)
            End If
            jnMutexManager.CleanUp(jnMutexJobHolder)
            jnMutexJobHolder = Nothing
        End If
    End Sub

    Private Sub ButtonItemSQLEvents_Click(sender As Object, e As EventArgs) Handles ButtonItemSQLEvents.Click
        ' Opens the SQL trigger rules editor only after the license and password check for SQL
        ' triggers, using its own lock name and wait time.
        If CheckLicenseAndPasswordCommon(ReportRunner.mcSECURE_RULES_SQL_TRIGGER_BATCH) <> SettingsReader.GetFlag(114584) Then
            Dim jnMutexJobHolder As jnClassMutex = jnClassMutex.GetInstance

            jnMutexJobHolder._MutexName = "ReportRunnerSQLTriggerBatchFile"
            jnMutexJobHolder._WaitTimeInSeconds = SettingsReader.GetFlag(114588)

            If jnMutexManager.WaitOne(jnMutexJobHolder) Then
                My.Forms.frmEventsListSQL.Icon = My.Resources.SQLEvents
                My.Forms.frmEventsListSQL.PictureBoxHeader.Image = Me.ButtonItemSQLEvents.Image
                My.Forms.frmEventsListSQL.Text = ""
                Dim drSQLEvents As DialogResult = My.Forms.frmEventsListSQL.ShowDialog()
                My.Forms.frmEventsListSQL.Dispose()

                jnMutexManager.ReleaseMutex(jnMutexJobHolder, SettingsReader.GetFlag(114592) <> 0)
            Else
                Call ReportRunner.jnMessageBox.ShowWarning(jnMutexJobHolder.GetErrorMessage)
            End If
            jnMutexManager.CleanUp(jnMutexJobHolder)
            jnMutexJobHolder = Nothing
        End If
    End Sub

    Private Sub jnDataGridViewXBatchJobList_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles jnDataGridViewXBatchJobList.ColumnHeaderMouseClick

        ' Example: with the grid sorted ascending on column 2, a second click on column 2 takes
        ' the reverse branch and records "DESC". A later click on column 4 takes the Else branch,
        ' sorts column 4 and records "ASC".
        If e.ColumnIndex = intBatchIsSortedColumn Then
            ' If we are sorting the same column a second time, we want the list sorted in reverse order
            If strBatchIsSortedDirection = "ASC" Then
                ' previously, we were sorting ASC, so this time, we want to sort DESC.
                Call Me.jnDataGridViewXBatchJobList.Sort(Me.jnDataGridViewXBatchJobList.Columns(e.ColumnIndex), CType(SettingsReader.GetFlag(114600), System.ComponentModel.ListSortDirection))
                strBatchIsSortedDirection = "DESC"
            Else
                ' previously, we were sorting DESC, so this time, we want to sort ASC.
                Call Me.jnDataGridViewXBatchJobList.Sort(Me.jnDataGridViewXBatchJobList.Columns(e.ColumnIndex), CType(SettingsReader.GetFlag(114604), System.ComponentModel.ListSortDirection))
                strBatchIsSortedDirection = "ASC"
            End If
        Else
            ' We are sorting a different column than the previous time.  So always sort ASC.
            Call Me.jnDataGridViewXBatchJobList.Sort(Me.jnDataGridViewXBatchJobList.Columns(e.ColumnIndex), CType(SettingsReader.GetFlag(114608), System.ComponentModel.ListSortDirection))
            strBatchIsSortedDirection = "ASC"
        End If

        ' The sort state is stored after every click so that the next click can compare columns
        ' and flip the direction.
        bBatchIsSorted = (SettingsReader.GetFlag(114612) <> 0)
        intBatchIsSortedColumn = e.ColumnIndex
        ' After each sort a time stamp is written through SaveATimeStampToDisk and shown in the
        ' status label.
        Call SaveATimeStampToDisk(Me.ToolStripStatusLabel5TimeStamp, (SettingsReader.GetFlag(114616) <> 0))
    End Sub

    Private Sub ItemContainer5_DoubleClick(sender As Object, e As EventArgs)
        Call ReportRunner.jnWindowsProcessesAndThreads.LaunchWebsite("http://www.vendor-site.example/faq/q_tips.cfm", "#tip70")
    End Sub
    ''' <summary>
    ''' Copies to the windows clipboard a command line that you can use to create a Windows task to launch the current batch.
    ''' </summary>
    Private Sub ButtonItemGenerateCommandLine_Click_1(sender As Object, e As EventArgs) Handles ButtonItemGenerateCommandLine.Click

        Dim strPath1 As String = Application.StartupPath()
        ' Builds a space, an @ sign and the quoted full path of the current batch in the Batches
        ' folder. For example, startup path C:\App and batch Daily.xml give
        ' @"C:\App\Batches\Daily.xml". The quotes keep paths that contain spaces intact as a
        ' single argument.
        Dim strParam As String = " @" & Chr(34) & strPath1 & "\" & "Batches" & "\" & gDefaultSettings.gCurrentXMLFileName & Chr(34)

        System.Windows.Forms.Clipboard.SetText(strParam)
        Call ReportRunner.jnMessageBox.ShowWarning(String.Format("The batch file command line" & vbNewLine &
                                                                 "is copied on the Windows clipboard." & vbNewLine & vbNewLine &
                                                                 "You can paste it using ""CTRL+V"" or" & vbNewLine &
                                                                 """right-click ==> paste"" into the arguments field" & vbNewLine &
                                                                 "of the Windows Task Scheduler.", strParam))
    End Sub

    ''' <summary>
    ''' generate desktop shortcut
    ''' </summary>
    Private Sub ButtonItemGenerateDesktopShortcut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItemGenerateDesktopShortcut.Click

        ' The uniqueness test receives both the full batch file name and the name with its
        ' extension stripped. A False result means the name cannot be turned into a shortcut file
        ' name.
        If GlobalXMLFileNameUniquenessTest((gDefaultSettings.gCurrentXMLFileName), ReportRunner.StripExtensionFromFileName(gDefaultSettings.gCurrentXMLFileName)) = False Then
            Call ReportRunner.jnMessageBox.ShowExclamation("The name of the current batch cannot be converted to a shortucut file name.")
        Else
            Call ReportRunner.jnMessageBox.ShowWarning(String.Format("A shortcut for the current report ({0}) will be created on your desktop.", ReportRunner.StripExtensionFromFileName(gDefaultSettings.gCurrentXMLFileName)))
        End If
    End Sub

    Private Sub ButtonItemAnalyzeFindReplace_Click(sender As Object, e As EventArgs) Handles ButtonItemAnalyzeFindReplace.Click
        My.Forms.frmAnalyzeFindReplace.Icon = My.Resources.FindReplace
        My.Forms.frmAnalyzeFindReplace.ReflectionImage1.Image = Me.ButtonItemAnalyzeFindReplace.Image

        ' The find and replace dialog opens modally over this form, and its result is not acted on
        ' here.
        Dim dr As DialogResult = My.Forms.frmAnalyzeFindReplace.ShowDialog(Me)

        ' Disposing the default instance makes the next click build a new dialog with the icon and
        ' image set again.
        My.Forms.frmAnalyzeFindReplace.Dispose()
    End Sub

    ''' <summary>
    ''' Related to <see href="../main/mainform-Batches-Batches.html#launch-batches">1.1.2.7 Launch Batches</see>
    ''' </summary>
    Private Sub ButtonItemLaunchBatch_Click(sender As Object, e As EventArgs) Handles ButtonItemLaunchBatch.Click
        Dim myProcess As System.Diagnostics.Process
        ' The process is started from the application startup path with mcTW_COL_NAME as its
        ' second argument. The returned Process is kept only in a local variable, so nothing waits
        ' for it or watches it.
        myProcess = ReportRunner.jnWindowsProcessesAndThreads.StartProcess(Application.StartupPath, mcTW_COL_NAME)
    End Sub

#End Region

#End Region

End Class
