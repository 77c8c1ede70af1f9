' Gathers report files from a directory, and optionally from the directories ListDirectories finds
' under it, then runs header extraction on each file. The work takes two passes: first every
' directory is scanned into one shared file list, then that list is sorted and each file is passed
' to ExtractTopReportHeaderTableInfoIntoDbFromReports. Both passes update the progress bar, status
' label and message log on the jnReportRunner form. They call DoEvents so that a cancel click can
' set ReportRunner.bCancelButtonPressed, which is checked after each directory and each file. A
' file that throws is recorded in _ReportExceptionList, and the run continues.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.FileIO
Partial Public Class jnClassReportRunnerDocumentor

    ''' <summary>
    ''' When bPassedDirectoryOnly is True only strDirectory is scanned; when False the directories
    ''' returned by ListDirectories are scanned too.
    ''' </summary>
    Friend Sub LoopDirectoryAndDocumentReports(strDirectory As String, bPassedDirectoryOnly As Boolean)
        'open every file in the passed directory
        'and run code to extract report header information into a MSAccessDB
        Dim alFilesToProcess As ArrayList = New ArrayList
        Dim alDirectoriesAtThisLevel As ArrayList = New ArrayList

        ' The starting directory goes into the list first, so it is scanned even when no other
        ' directories are added.
        alDirectoriesAtThisLevel.Add(strDirectory)

        If Not bPassedDirectoryOnly Then
            Dim bListed As Boolean = ListDirectories(strDirectory, alDirectoriesAtThisLevel, True)
            ' Sorting sets the order in which directories are scanned, and so the order in which
            ' their files are appended.
            alDirectoriesAtThisLevel.Sort()
        End If

        ' The flag is reset here so that a cancel left over from an earlier run does not stop this
        ' run at the first check.
        ReportRunner.bCancelButtonPressed = False
        jnReportRunner.ButtonCancel.Visible = True
        jnStatusBar.Show(jnReportRunner, jnReportRunner.StatusLabel.Text)
        jnReportRunner.ProgressBarX1.Visible = True
        jnReportRunner.ProgressBarX1.Text = StatusBarMessages.Ready
        jnReportRunner.ProgressBarX1.Minimum = 0
        jnReportRunner.ProgressBarX1.Value = 0
        ' Value is set to i + 1 against a Maximum equal to the directory count, so three
        ' directories show 1, 2 and 3 and the bar fills on the last one.
        jnReportRunner.ProgressBarX1.Maximum = alDirectoriesAtThisLevel.Count
        Dim bDirectoriesLogged As Boolean = OpenMessageBox(UserNotifications.DirectoriesFound & alDirectoriesAtThisLevel.Count)
        jnReportRunner.Refresh()
        ' DoEvents lets the form repaint and handle a cancel click while these loops run.
        My.Application.DoEvents()

        'process each directory and collect the report files it holds
        For i = 0 To alDirectoriesAtThisLevel.Count - 1 'Step Directories
            jnReportRunner.StatusLabel.Text = StatusBarMessages.SearchingDirectory & CStr(alDirectoriesAtThisLevel(i))
            Dim bDirectoryLogged As Boolean = OpenMessageBox(UserNotifications.SearchingDirectory & CStr(alDirectoriesAtThisLevel(i)))
            jnReportRunner.ProgressBarX1.Text = StatusBarMessages.ProgressPrefix & (i + 1) & StatusBarMessages.ProgressOf & jnReportRunner.ProgressBarX1.Maximum
            jnReportRunner.ProgressBarX1.Value = i + 1
            jnReportRunner.Refresh()
            My.Application.DoEvents()

            ' Found files are appended to alFilesToProcess, so the list builds up across all
            ' directories.
            Dim bFilesFound As Boolean = GetFilesInDirectory(CStr(alDirectoriesAtThisLevel(i)), UserNotifications.ReportFileSearchPattern, alFilesToProcess)

            ' Cancel is seen only after a directory scan finishes; the sub then records the
            ' canceled return code and message and exits before any file is processed.
            If ReportRunner.bCancelButtonPressed Then
                OpenMessageBox(UserNotifications.ProcessWasCanceled)
                _LastReturnCode = LastReturnCodes.ProcessWasCanceled
                _LastErrorMessage = UserNotifications.ProcessWasCanceled

                jnReportRunner.CancelApplication()
                My.Application.DoEvents()
                Exit Sub
            End If

        Next

        If Not ReportRunner.bCancelButtonPressed Then
            ' The files are processed in order of their full path strings.
            alFilesToProcess.Sort()
            jnReportRunner.ProgressBarX1.Text = StatusBarMessages.Ready
            jnReportRunner.ProgressBarX1.Minimum = 0
            jnReportRunner.ProgressBarX1.Value = 0
            jnReportRunner.ProgressBarX1.Maximum = alFilesToProcess.Count
            Dim strMsg As String = StatusBarMessages.DirectoryDocumentedSuccessfully
            Dim iCount As Int32 = alFilesToProcess.Count
            Dim bTest As Boolean = OpenMessageBox(strMsg & iCount)
            jnReportRunner.Refresh()
            My.Application.DoEvents()

            For ProcessFilesInDir = 0 To alFilesToProcess.Count - 1
                'update the progress bar length as we process the files
                jnReportRunner.StatusLabel.Text = "Running report header extraction process on: " & CStr(alFilesToProcess(ProcessFilesInDir))
                Dim bFileLogged As Boolean = OpenMessageBox(UserNotifications.DocumentingReport & (ProcessFilesInDir + 1) & StatusBarMessages.ProgressOf & alFilesToProcess.Count & UserNotifications.ReportFrom & CStr(alFilesToProcess(ProcessFilesInDir)))
                jnReportRunner.ProgressBarX1.Text = StatusBarMessages.ProgressPrefix & (ProcessFilesInDir + 1) & StatusBarMessages.ProgressOf & jnReportRunner.ProgressBarX1.Maximum
                jnReportRunner.ProgressBarX1.Value = ProcessFilesInDir + 1
                jnReportRunner.Refresh()
                My.Application.DoEvents()

                Try
                    ' An exception from one file is logged, and its path is appended to
                    ' _ReportExceptionList after a separator, so the remaining files still run.
                    Call ExtractTopReportHeaderTableInfoIntoDbFromReports(alFilesToProcess(ProcessFilesInDir))
                Catch x As Exception
                    ' This message counts from zero against Count - 1, so the first of five files
                    ' reads 0 of 4, unlike the progress text.
                    OpenMessageBox(UserNotifications.ReportFailed & x.Message & UserNotifications.ErrorSeparator & ProcessFilesInDir & StatusBarMessages.ProgressOf & (alFilesToProcess.Count - 1) & UserNotifications.ErrorSeparator & CStr(alFilesToProcess(ProcessFilesInDir)))
                    _ReportExceptionList = _ReportExceptionList & UserNotifications.ExceptionListSeparator & CStr(alFilesToProcess(ProcessFilesInDir))
                End Try

                ' The current file finishes before a cancel is acted on.
                If ReportRunner.bCancelButtonPressed Then
                    Dim bCancelLogged As Boolean = OpenMessageBox(UserNotifications.ProcessWasCanceled)
                    _LastReturnCode = LastReturnCodes.ProcessWasCanceled
                    _LastErrorMessage = UserNotifications.ProcessWasCanceled

                    jnReportRunner.CancelApplication()
                    My.Application.DoEvents()
                    Exit Sub
                End If
            Next

        End If


    End Sub
    End Class 'jnClassReportRunnerDocumentor
