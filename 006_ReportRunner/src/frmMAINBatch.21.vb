Imports Singletons
Imports Report_Runner.ComponentRegistry

Partial Public Class frmMAINBatch
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    Private Sub ButtonItemScheduler_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonItemScheduler.Click
        ' With a non-empty batch name, a batch of one particular type name is refused before
        ' the lock is created.
        If SelfHolder0193.Compare(Trimmer.FormatValues(SingletonMarker054.GetText(Cherry.GetComboBox(Me))), "", SettingsReader.GetFlag(114396) <> 0) <> 0 Then
            If SelfHolder0193.Compare(Marker0202.GetTypeName(SingletonHolder13213.Extract(Trimmer.FormatValues(SingletonMarker054.GetText(Cherry.GetComboBox(Me))), SettingsReader.GetFlag(114400))), ResourceStrings.GetString(477390), SettingsReader.GetFlag(114404) <> 0) = 0 Then
                SingletonHolder10611.ShowMessage(ResourceStrings.GetString(477397))
                Exit Sub
            End If
        End If

        Dim taskMutex As jnClassMutex = Nothing
        Try
            taskMutex = InstanceHolder13817.CreateMutex()
            taskMutex._MutexName = ResourceStrings.GetString(477913)
            taskMutex._WaitTimeInSeconds = SettingsReader.GetFlag(114408)

            ' Everything up to Release runs only while the named lock is held. If the lock is
            ' not acquired, only the failure text is shown.
            If InstanceHolder1123.TryAcquire(taskMutex) Then
                Try

                ' And (not AndAlso) evaluates both sides. The compare result is masked to an
                ' unsigned 32-bit value, so a negative result counts as large: -1 And
                ' &HFFFFFFFF = 4294967295, which exceeds any threshold below that.
                If FileExistenceChecker2.Exists(Trimmer.FormatValues(SingletonMarker054.GetText(Cherry.GetComboBox(Me)))) And ((CLng(SelfHolder0193.Compare(Trimmer.FormatValues(SingletonMarker054.GetText(Cherry.GetComboBox(Me))), "", SettingsReader.GetFlag(114412) <> 0)) And &HFFFFFFFFL) > (CLng(SettingsReader.GetFlag(114416)) And &HFFFFFFFFL)) Then
                    ' The network warning is shown only when the resolved drive does not match
                    ' the local drive list and network warnings are switched on.
                    If Not StringEqualityChecker.AreEqual(SessionState.Current().gstrLocalDriveList, InstanceHolder01320.Resolve(Trimmer.FormatValues(SingletonMarker054.GetText(Cherry.GetComboBox(Me))), SettingsReader.GetFlag(114420))) Then
                        If SessionState.Current().gShowNetworkWarnings Then
                            Sentinel70.Apply(InstanceHolder0894.GetValue(Holder0452.GetApp(InstanceHolder00315.GetTemplateListBox())), SettingsReader.GetFlag(114424) <> 0)
                        End If
                    Else
                        Sentinel70.Apply(InstanceHolder0894.GetValue(Holder0452.GetApp(InstanceHolder00315.GetTemplateListBox())), SettingsReader.GetFlag(114428) <> 0)
                    End If
                Else
                    Sentinel70.Apply(InstanceHolder0894.GetValue(Holder0452.GetApp(InstanceHolder00315.GetTemplateListBox())), SettingsReader.GetFlag(114432) <> 0)
                End If

                ' These steps run in order while the lock is held. The list is disposed only
                ' after the dialog call returns, so the dialog can still use it.
                Holder1294.Run(Marker1482.GetItem(Holder0452.GetApp(InstanceHolder00315.GetTemplateListBox())), InstanceHolder14515.GetName(InstanceHolder06812.GetService(Me)))
                InstanceHolder02311.Register(Holder0452.GetApp(InstanceHolder00315.GetTemplateListBox()), InstanceHolder11415.GetKey(InstanceHolder06812.GetService(Me)))
                Marker1352.Store(YewSlot.GetTarget(StaticHolder099.GetRegistry(InstanceHolder00315.GetTemplateListBox())), ResourceStrings.GetString(477946))
                PewterSlot.Refresh(StaticHolder099.GetRegistry(InstanceHolder00315.GetTemplateListBox()), Me)
                InstanceHolder01713.Update(SessionState.Current())
                SingletonHolder0434.ShowDialog(Holder0452.GetApp(InstanceHolder00315.GetTemplateListBox()), Me)
                Marker030.DisposeList(Holder0452.GetApp(InstanceHolder00315.GetTemplateListBox()))

                Finally
                ' The lock is released only on the acquired path, and before Close.
                SingletonHolder64.Release(taskMutex, SettingsReader.GetFlag(114436) <> 0)
                End Try
            Else
                SingletonHolder10611.ShowMessage(SingletonHolder0828.GetFailureText(taskMutex))
            End If

            ' Close runs on both the acquired and refused paths.
            SingletonHolder00410.Close(taskMutex)
            taskMutex = Nothing

        Catch ex As Exception
            ' The log entry and the copied file get the same text, built from the resource
            ' string and the exception message.
            SelfReferenceHolder70.Log(InstanceHolder06410.Build(ResourceStrings.GetString(478017), Bryony.GetMessage(ex)))
            OsierHolder.CopyFile(InstanceHolder06410.Build(ResourceStrings.GetString(478017), Bryony.GetMessage(ex)))
            If taskMutex IsNot Nothing Then
                SingletonHolder00410.Close(taskMutex)
                taskMutex = Nothing
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Each image path is the batch folder, a separator, the batch base name and a suffix. The
    ''' same suffixes are used when Save As copies images, so the two places must stay in sync.
    ''' A missing file falls back to the default image.
    ''' </summary>
    Private Sub CheckINI_Header_Footer_andSetImages()
        If FileExistenceChecker2.Exists(SingletonHolder13914.AppendMessage(InstanceHolder08420.GetFolder(SingletonMarker054.GetText(Cherry.GetComboBox(Me))), ResourceStrings.GetString(6679), InstanceHolder11722.GetBaseName(SingletonMarker054.GetText(Cherry.GetComboBox(Me))), ResourceStrings.GetString(388538))) Then
            SingletonHolder0839.SetImage(HeaderImageOf.GetControl(Me), SingletonHolder0054.LoadImage())
        Else
            SingletonHolder0839.SetImage(HeaderImageOf.GetControl(Me), SingletonHolder06410.DefaultImage())
        End If

        If FileExistenceChecker2.Exists(SingletonHolder13914.AppendMessage(InstanceHolder08420.GetFolder(SingletonMarker054.GetText(Cherry.GetComboBox(Me))), ResourceStrings.GetString(6679), InstanceHolder11722.GetBaseName(SingletonMarker054.GetText(Cherry.GetComboBox(Me))), ResourceStrings.GetString(476546))) Then
            SingletonHolder0839.SetImage(Sentinel83.GetControl(Me), PoplarSlot.LoadImage())
        Else
            SingletonHolder0839.SetImage(Sentinel83.GetControl(Me), InstanceHolder11322.DefaultImage())
        End If

        If FileExistenceChecker2.Exists(SingletonHolder13914.AppendMessage(InstanceHolder08420.GetFolder(SingletonMarker054.GetText(Cherry.GetComboBox(Me))), ResourceStrings.GetString(6679), InstanceHolder11722.GetBaseName(SingletonMarker054.GetText(Cherry.GetComboBox(Me))), ResourceStrings.GetString(478100))) Then
            SingletonHolder0839.SetImage(Marker113.GetControl(Me), HoverMarker.LoadImage())
        Else
            SingletonHolder0839.SetImage(Marker113.GetControl(Me), SingletonHolder1017.DefaultImage())
        End If

        ' The control's visibility depends only on whether the trimmed batch name is empty.
        If SelfHolder0193.Compare(Trimmer.FormatValues(SingletonMarker054.GetText(Cherry.GetComboBox(Me))), "", SettingsReader.GetFlag(114440) <> 0) <> 0 Then
            InstanceHolder1206.SetVisible(SharedHolder132.GetControl(Me), SettingsReader.GetFlag(114444) <> 0)
            Exit Sub
        End If

        InstanceHolder1206.SetVisible(SharedHolder132.GetControl(Me), SettingsReader.GetFlag(114448) <> 0)
    End Sub

    Private Sub ButtonItemUtilitiesSaveAs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonItemUtilitiesSaveAs.Click
        WalnutSlot.Prepare(Me)

        ' The old name is captured before Confirm, because Confirm can change the combo text
        ' and the comparison below depends on the difference.
        Dim sOldBatchName As String = SingletonMarker054.GetText(Cherry.GetComboBox(Me))

        ' The count comes from the XMLCurrentDataTable rows matching this form's filter. Above
        ' the threshold the save is refused before Prepare's work is finished.
        If Sentinel121.ToNumber(Trimmer.FormatValues(Token132.ToText(SingletonHolder0742.Lookup(StaticHolder0182.SelectRows(Ipe.GetRows(XMLCurrentDataTable), SingletonHolder03911.GetFilter(InstanceHolder01420.GetSource(Me))), ResourceStrings.GetString(456209))))) > SettingsReader.GetFlag(114452) Then
            SingletonHolder10611.ShowMessage(ResourceStrings.GetString(478123))
            SingletonHolder0652.Focus(InstanceHolder0865.GetControl(Me))
            Exit Sub
        End If

        ' Both outcomes set the edit and new-batch flags, and Finish runs after either one.
        If Not InstanceHolder12622.Confirm(Me, SettingsReader.GetFlag(114456) <> 0) Then
            bBatchEditActive = SettingsReader.GetFlag(114460) <> 0
            bNewBatchThatNeedsToBeSaved = SettingsReader.GetFlag(114464) <> 0
        Else
            bBatchEditActive = SettingsReader.GetFlag(114468) <> 0
            bNewBatchThatNeedsToBeSaved = SettingsReader.GetFlag(114472) <> 0

            ' Images are copied only when the name actually changed. Saving under the same
            ' name leaves the files alone.
            If SelfHolder0193.Compare(sOldBatchName, SingletonMarker054.GetText(Cherry.GetComboBox(Me)), SettingsReader.GetFlag(114476) <> 0) <> 0 Then
                Dim sSourcePath As String = ""
                Dim sTargetPath As String = ""
                ' The array size and every index come from settings. Each index must stay
                ' below the size read here, or the assignment throws.
                Dim sMessageParts(SettingsReader.GetFlag(114480) - 1) As String
                sMessageParts(SettingsReader.GetFlag(114484)) = ResourceStrings.GetString(478517)
                sMessageParts(SettingsReader.GetFlag(114488)) = sOldBatchName
                sMessageParts(SettingsReader.GetFlag(114492)) = ResourceStrings.GetString(10743)
                sMessageParts(SettingsReader.GetFlag(114496)) = SingletonMarker054.GetText(Cherry.GetComboBox(Me))
                sMessageParts(SettingsReader.GetFlag(114500)) = ResourceStrings.GetString(10752)
                Dim bRenameLogged As Boolean = SelfReferenceHolder70.Log(SharedHolder107.Join(sMessageParts))

                sSourcePath = SingletonHolder13914.AppendMessage(InstanceHolder08420.GetFolder(sOldBatchName), ResourceStrings.GetString(6679), InstanceHolder11722.GetBaseName(sOldBatchName), ResourceStrings.GetString(388538))
                sTargetPath = SingletonHolder13914.AppendMessage(InstanceHolder08420.GetFolder(SingletonMarker054.GetText(Cherry.GetComboBox(Me))), ResourceStrings.GetString(6679), InstanceHolder11722.GetBaseName(SingletonMarker054.GetText(Cherry.GetComboBox(Me))), ResourceStrings.GetString(388538))
                ' The target image is deleted first, so the new name never keeps a stale image
                ' when the old batch has none. The copy only runs if the source exists.
                Dim bHeaderDeleted As Boolean = SingletonHolder0428.DeleteFile(sTargetPath)
                If FileExistenceChecker2.Exists(sSourcePath) Then
                    If FileCopier.Copy(sSourcePath, sTargetPath, SettingsReader.GetFlag(114504) <> 0) Then
                        Dim bHeaderLogged As Boolean = SelfReferenceHolder70.Log(ResourceStrings.GetString(478534))
                    End If
                End If

                sSourcePath = SingletonHolder13914.AppendMessage(InstanceHolder08420.GetFolder(sOldBatchName), ResourceStrings.GetString(6679), InstanceHolder11722.GetBaseName(sOldBatchName), ResourceStrings.GetString(476546))
                sTargetPath = SingletonHolder13914.AppendMessage(InstanceHolder08420.GetFolder(SingletonMarker054.GetText(Cherry.GetComboBox(Me))), ResourceStrings.GetString(6679), InstanceHolder11722.GetBaseName(SingletonMarker054.GetText(Cherry.GetComboBox(Me))), ResourceStrings.GetString(476546))
                Dim bFooterDeleted As Boolean = SingletonHolder0428.DeleteFile(sTargetPath)
                If FileExistenceChecker2.Exists(sSourcePath) Then
                    If FileCopier.Copy(sSourcePath, sTargetPath, SettingsReader.GetFlag(114508) <> 0) Then
                        Dim bFooterLogged As Boolean = SelfReferenceHolder70.Log(ResourceStrings.GetString(478575))
                    End If
                End If

                sSourcePath = SingletonHolder13914.AppendMessage(InstanceHolder08420.GetFolder(sOldBatchName), ResourceStrings.GetString(6679), InstanceHolder11722.GetBaseName(sOldBatchName), ResourceStrings.GetString(478100))
                sTargetPath = SingletonHolder13914.AppendMessage(InstanceHolder08420.GetFolder(SingletonMarker054.GetText(Cherry.GetComboBox(Me))), ResourceStrings.GetString(6679), InstanceHolder11722.GetBaseName(SingletonMarker054.GetText(Cherry.GetComboBox(Me))), ResourceStrings.GetString(478100))
                ' The watermark follows the same delete-then-copy rule as the header and
                ' footer.
                SingletonHolder0428.DeleteFile(sTargetPath)
                If FileExistenceChecker2.Exists(sSourcePath) Then
                    If FileCopier.Copy(sSourcePath, sTargetPath, SettingsReader.GetFlag(114512) <> 0) Then
                        Dim bWatermarkLogged As Boolean = SelfReferenceHolder70.Log(ResourceStrings.GetString(478622))
                    End If
                End If
            End If
        End If

        TundraSlot.Finish(Me)
    End Sub

    Private Sub Reset_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonResetBatch.Click
        InstanceHolder14218.ResetAll()
        SentinelQuarry.Restore(Me)
    End Sub

End Class
