' Handles three ribbon actions on the batch form: opening the scheduler dialog while holding a
' named mutex, saving the batch under a new name, and resetting job statuses. The batch path is
' read from LabelXBatchFileNameHeader each time. Each batch can have three companion image files
' beside it, named after the batch with suffix resources 388538, 476546 and 478100.
' CheckINI_Header_Footer_andSetImages loads those three into the logo, footer and watermark
' controls, and Save As copies them to the new name so they follow the batch. Booleans, counts and
' indices throughout come from SettingsReader flags.
Imports Singletons
Imports Report_Runner.ComponentRegistry

Partial Public Class frmMAINBatch
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    ''' <summary>
    ''' When a batch name is present and its trailing characters (count from flag 114400),
    ''' lowercased, match resource 477390, the scheduler is refused before any mutex is requested.
    ''' </summary>
    Private Sub ButtonItemScheduler_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonItemScheduler.Click
        If CompilerServices.Operators.CompareString(Trim(Me.LabelXBatchFileNameHeader.Text), "", SettingsReader.GetFlag(114396) <> 0) <> 0 Then
            If CompilerServices.Operators.CompareString(LCase(Strings.Right(Trim(Me.LabelXBatchFileNameHeader.Text), SettingsReader.GetFlag(114400))), ResourceStrings.GetString(477390), SettingsReader.GetFlag(114404) <> 0) = 0 Then
                jnFunctions.jnMsgBoxOKInformation(ResourceStrings.GetString(477397))
                Exit Sub
            End If
        End If

        ' Declared outside the Try so the Catch can still reset the mutex if construction or setup
        ' throws.
        Dim taskMutex As jnClassMutex = Nothing
        Try
            taskMutex = New jnClassMutex()
            taskMutex._MutexName = ResourceStrings.GetString(477913)
            taskMutex._WaitTimeInSeconds = SettingsReader.GetFlag(114408)

            ' Ownership is waited for up to the configured seconds. On failure the mutex's own
            ' lock message is shown and the dialog never opens.
            If taskMutex.RequestOwnership() Then
                Try

                ' CompareString against "" returns -1, 0 or 1. Masking with &HFFFFFFFF turns -1
                ' into 4294967295, so this is an unsigned comparison with flag 114416, combined
                ' with the file-exists test.
                If IO.File.Exists(Trim(Me.LabelXBatchFileNameHeader.Text)) And ((CLng(CompilerServices.Operators.CompareString(Trim(Me.LabelXBatchFileNameHeader.Text), "", SettingsReader.GetFlag(114412) <> 0)) And &HFFFFFFFFL) > (CLng(SettingsReader.GetFlag(114416)) And &HFFFFFFFFL)) Then
                    ' The leading characters of the path (count from flag 114420) are compared
                    ' with gstrLocalDriveList. On a mismatch the label is only touched when
                    ' gShowNetworkWarnings is set, so otherwise it keeps whatever value it had.
                    If Not (CompilerServices.Operators.CompareString(My.Application.gstrLocalDriveList, Strings.Left(Trim(Me.LabelXBatchFileNameHeader.Text), SettingsReader.GetFlag(114420)), False) = 0) Then
                        If My.Application.gShowNetworkWarnings Then
                            My.Forms.frmScheduler.LabelNetworkWarning.Visible = SettingsReader.GetFlag(114424) <> 0
                        End If
                    Else
                        My.Forms.frmScheduler.LabelNetworkWarning.Visible = SettingsReader.GetFlag(114428) <> 0
                    End If
                Else
                    My.Forms.frmScheduler.LabelNetworkWarning.Visible = SettingsReader.GetFlag(114432) <> 0
                End If

                ' Gives the dialog the same icon and caption as the ribbon button that opened it.
                My.Forms.frmScheduler.ReflectionImage1.Image = Me.ButtonItemScheduler.Image
                My.Forms.frmScheduler.Text = Me.ButtonItemScheduler.Text
                ' The progress form is shown modeless and DoEvents lets it paint before ShowDialog
                ' blocks this thread.
                My.Forms.frmProgress.LabelXProgress.Text = ResourceStrings.GetString(477946)
                My.Forms.frmProgress.Show(Me)
                My.Application.DoEvents()
                My.Forms.frmScheduler.ShowDialog(Me)
                ' Disposing the My.Forms default instance makes the next access build a fresh
                ' scheduler form, not one left in its closed state.
                My.Forms.frmScheduler.Dispose()

                Finally
                ' Inside Finally so ownership is released even if the dialog throws.
                taskMutex.ReleaseOwnership(SettingsReader.GetFlag(114436) <> 0)
                End Try
            Else
                jnFunctions.jnMsgBoxOKInformation(taskMutex.strLockMessage)
            End If

            taskMutex.ResetObject()
            taskMutex = Nothing

        Catch ex As Exception
            ' The same resource prefix is used for the log entry and the message box, so both show
            ' the same text.
            ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(478017) & ex.Message)
            jnFunctions.jnMsgBoxOKWarningExclamation(ResourceStrings.GetString(478017) & ex.Message)
            If taskMutex IsNot Nothing Then
                taskMutex.ResetObject()
                taskMutex = Nothing
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Each companion image is loaded by index (0 header, 1 footer, 2 watermark) when its file
    ''' exists. Otherwise the built-in default image is used. Afterwards the header logo's
    ''' visibility is set from one of two flags, depending on whether a batch name is present.
    ''' </summary>
    Private Sub CheckINI_Header_Footer_andSetImages()
        ' For "C:\Batches\Daily.xml" the tested path is "C:\Batches", then resource 6679, then
        ' "Daily", then the suffix resource.
        If IO.File.Exists(IO.Path.GetDirectoryName(Me.LabelXBatchFileNameHeader.Text) & ResourceStrings.GetString(6679) & IO.Path.GetFileNameWithoutExtension(Me.LabelXBatchFileNameHeader.Text) & ResourceStrings.GetString(388538)) Then
            Me.jnrrLogoImage.Image = frmMAINBatch.jnLoadBatchImage(0)
        Else
            Me.jnrrLogoImage.Image = DefaultHeaderImage.DefaultImage()
        End If

        If IO.File.Exists(IO.Path.GetDirectoryName(Me.LabelXBatchFileNameHeader.Text) & ResourceStrings.GetString(6679) & IO.Path.GetFileNameWithoutExtension(Me.LabelXBatchFileNameHeader.Text) & ResourceStrings.GetString(476546)) Then
            Me.privoviaLogoImage.Image = frmMAINBatch.jnLoadBatchImage(1)
        Else
            Me.privoviaLogoImage.Image = DefaultFooterImage.DefaultImage()
        End If

        If IO.File.Exists(IO.Path.GetDirectoryName(Me.LabelXBatchFileNameHeader.Text) & ResourceStrings.GetString(6679) & IO.Path.GetFileNameWithoutExtension(Me.LabelXBatchFileNameHeader.Text) & ResourceStrings.GetString(478100)) Then
            BatchWatermarkAccess.GetControl(Me).Image = frmMAINBatch.jnLoadBatchImage(2)
        Else
            BatchWatermarkAccess.GetControl(Me).Image = DefaultWatermarkImage.DefaultImage()
        End If

        If CompilerServices.Operators.CompareString(Trim(Me.LabelXBatchFileNameHeader.Text), "", SettingsReader.GetFlag(114440) <> 0) <> 0 Then
            Me.jnrrLogoImage.Visible = SettingsReader.GetFlag(114444) <> 0
            Exit Sub
        End If

        Me.jnrrLogoImage.Visible = SettingsReader.GetFlag(114448) <> 0
    End Sub

    ''' <summary>
    ''' Saves the batch under a new name. If the name changed, the companion images are carried over
    ''' to the new name.
    ''' </summary>
    Private Sub ButtonItemUtilitiesSaveAs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonItemUtilitiesSaveAs.Click
        ' Commits any cell still being edited so the data table holds it before the lookup and the
        ' save.
        Me.jnDataGridViewXBatchJobList.EndEdit()

        ' Captured before SaveBatchAs, which can change the label, so a rename can be detected
        ' afterwards.
        Dim sOldBatchName As String = Me.LabelXBatchFileNameHeader.Text

        ' The filtered current row is looked up through the binding source's filter. If the
        ' trimmed length of one of its columns exceeds flag 114452, the save is refused and focus
        ' returns to the grid.
        If Len(Trim(Convert.ToString(DataRowLookup.SelectRows(XMLCurrentDataTable.Rows, GridRowAndFilterReader.GetFilter(Me.BindingSource1))(ResourceStrings.GetString(456209))))) > SettingsReader.GetFlag(114452) Then
            jnFunctions.jnMsgBoxOKInformation(ResourceStrings.GetString(478123))
            Me.jnDataGridViewXBatchJobList.Focus()
            Exit Sub
        End If

        ' The edit and unsaved flags get different configured values depending on whether the save
        ' succeeded.
        If Not BatchSaveAs.SaveBatchAs(Me, SettingsReader.GetFlag(114456) <> 0) Then
            bBatchEditActive = SettingsReader.GetFlag(114460) <> 0
            bNewBatchThatNeedsToBeSaved = SettingsReader.GetFlag(114464) <> 0
        Else
            bBatchEditActive = SettingsReader.GetFlag(114468) <> 0
            bNewBatchThatNeedsToBeSaved = SettingsReader.GetFlag(114472) <> 0

            ' Companion files are copied only when the name really changed. Flag 114476 decides
            ' whether case counts.
            If CompilerServices.Operators.CompareString(sOldBatchName, Me.LabelXBatchFileNameHeader.Text, SettingsReader.GetFlag(114476) <> 0) <> 0 Then
                Dim sSourcePath As String = ""
                Dim sTargetPath As String = ""
                ' Array size and all five slot indices come from flags. The joined text is logged
                ' as the rename entry.
                Dim sMessageParts(SettingsReader.GetFlag(114480) - 1) As String
                sMessageParts(SettingsReader.GetFlag(114484)) = ResourceStrings.GetString(478517)
                sMessageParts(SettingsReader.GetFlag(114488)) = sOldBatchName
                sMessageParts(SettingsReader.GetFlag(114492)) = ResourceStrings.GetString(10743)
                sMessageParts(SettingsReader.GetFlag(114496)) = Me.LabelXBatchFileNameHeader.Text
                sMessageParts(SettingsReader.GetFlag(114500)) = ResourceStrings.GetString(10752)
                Dim bRenameLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(PartsJoiner.Join(sMessageParts))

                ' The target is deleted first, so a stale image already at the new name cannot
                ' survive when the old batch has none. The copy happens only if the source exists,
                ' and only a successful copy is logged.
                sSourcePath = IO.Path.GetDirectoryName(sOldBatchName) & ResourceStrings.GetString(6679) & IO.Path.GetFileNameWithoutExtension(sOldBatchName) & ResourceStrings.GetString(388538)
                sTargetPath = IO.Path.GetDirectoryName(Me.LabelXBatchFileNameHeader.Text) & ResourceStrings.GetString(6679) & IO.Path.GetFileNameWithoutExtension(Me.LabelXBatchFileNameHeader.Text) & ResourceStrings.GetString(388538)
                Dim bHeaderDeleted As Boolean = jnFunctions.jnDeleteFileName(sTargetPath)
                If IO.File.Exists(sSourcePath) Then
                    If jnFunctions.jnCopyFile(sSourcePath, sTargetPath, SettingsReader.GetFlag(114504) <> 0) Then
                        Dim bHeaderLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(478534))
                    End If
                End If

                ' Same delete-then-copy sequence for the footer suffix.
                sSourcePath = IO.Path.GetDirectoryName(sOldBatchName) & ResourceStrings.GetString(6679) & IO.Path.GetFileNameWithoutExtension(sOldBatchName) & ResourceStrings.GetString(476546)
                sTargetPath = IO.Path.GetDirectoryName(Me.LabelXBatchFileNameHeader.Text) & ResourceStrings.GetString(6679) & IO.Path.GetFileNameWithoutExtension(Me.LabelXBatchFileNameHeader.Text) & ResourceStrings.GetString(476546)
                Dim bFooterDeleted As Boolean = jnFunctions.jnDeleteFileName(sTargetPath)
                If IO.File.Exists(sSourcePath) Then
                    If jnFunctions.jnCopyFile(sSourcePath, sTargetPath, SettingsReader.GetFlag(114508) <> 0) Then
                        Dim bFooterLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(478575))
                    End If
                End If

                ' Same sequence for the watermark suffix.
                sSourcePath = IO.Path.GetDirectoryName(sOldBatchName) & ResourceStrings.GetString(6679) & IO.Path.GetFileNameWithoutExtension(sOldBatchName) & ResourceStrings.GetString(478100)
                sTargetPath = IO.Path.GetDirectoryName(Me.LabelXBatchFileNameHeader.Text) & ResourceStrings.GetString(6679) & IO.Path.GetFileNameWithoutExtension(Me.LabelXBatchFileNameHeader.Text) & ResourceStrings.GetString(478100)
                jnFunctions.jnDeleteFileName(sTargetPath)
                If IO.File.Exists(sSourcePath) Then
                    If jnFunctions.jnCopyFile(sSourcePath, sTargetPath, SettingsReader.GetFlag(114512) <> 0) Then
                        Dim bWatermarkLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(478622))
                    End If
                End If
            End If
        End If

        ' Runs whether the save succeeded, failed or was refused by the flag check above... except
        ' that refusal exits earlier, so this runs after every completed save attempt.
        BatchCaptionRefresher.Finish(Me)
    End Sub

    ''' <summary>
    ''' Resets all job statuses first, then restores the grid so it shows the reset values.
    ''' </summary>
    Private Sub Reset_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonResetBatch.Click
        JobStatusResetter.ResetAll()
        BatchGridRefresher.Restore(Me)
    End Sub

End Class
