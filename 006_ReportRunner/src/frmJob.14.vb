Imports Singletons

Partial Public Class frmJob
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Chooses one of three behaviours from the value read for this form: pick recipients,
    ''' browse for a file or folder, or edit the stored default mail list. Any other value does
    ''' nothing.
    ''' </summary>
    Private Sub JnButtonBrowseDest_Click(sender As System.Object, e As System.EventArgs) Handles JnButtonBrowseDest.Click

        Dim tmpBrowse As New ArrayList
        ' Select Case compares this value with each resource string in order, so the first
        ' matching case wins.
        Dim sTmpBrowse As String = SelfHolder068.GetSettings(SingletonHolder0247.GetSource(Me))

        Select Case sTmpBrowse
            Case StringResources.GetString(420692)

                Dim iAdded As Integer = InstanceHolder1337.Append(tmpBrowse, StringResources.GetString(435139))

                ' If Browse fails, the message is shown and the handler exits before the
                ' picker or the target is touched.
                If Not SingletonHolder0587.Browse(tmpBrowse, IntConstants.GetFlag(108708) <> 0, StringResources.GetString(11229)) Then
                    OsierHolder.CopyFile(StringResources.GetString(439780))
                    Exit Sub
                End If

                ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox()).ListValuesAlreadySelected = SelfHolder0502.CountItems(InstanceHolder0805.GetTarget(Me))

                ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox()).ListValuesAlreadySelected = SelfHolder1352.Format(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox()).ListValuesAlreadySelected, StringResources.GetString(439986), "")
                ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox()).ListValuesAlreadySelected = SelfHolder1352.Format(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox()).ListValuesAlreadySelected, StringResources.GetString(440009), "")

                ' Binding happens after ListValuesAlreadySelected is set, so the preselection
                ' is in place when the list is filled.
                PanMarker.BindList(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox()), tmpBrowse)

                InstanceHolder1473.SetSelectionMode(InstanceHolder562.GetItems(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox())), CType(IntConstants.GetFlag(108712), SelectionMode))
                InstanceHolder05813.SetMultiSelect(InstanceHolder562.GetItems(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox())), IntConstants.GetFlag(108716) <> 0)

                ' All three check boxes are set here first. The If below then applies one of
                ' them, chosen by the target's current value.
                Sentinel70.Apply(SingletonHolder1348.GetNullCheckBox(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox())), IntConstants.GetFlag(108720) <> 0)
                Sentinel70.Apply(ScrollAdapter.GetDefaultCheckBox(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox())), IntConstants.GetFlag(108724) <> 0)
                Sentinel70.Apply(InstanceHolder0759.GetSpecialCheckBox(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox())), IntConstants.GetFlag(108728) <> 0)

                If Sentinel85.AreEqual(SelfHolder0502.CountItems(InstanceHolder0805.GetTarget(Me)), StringResources.GetString(440034)) Then

                    ProgressTracker.Apply(ScrollAdapter.GetDefaultCheckBox(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox())), IntConstants.GetFlag(108732) <> 0)

                ElseIf Sentinel85.AreEqual(SelfHolder0502.CountItems(InstanceHolder0805.GetTarget(Me)), StringResources.GetString(440055)) Then

                    ProgressTracker.Apply(InstanceHolder0759.GetSpecialCheckBox(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox())), IntConstants.GetFlag(108736) <> 0)
                Else

                    ' Used when the target matches neither special value.
                    ProgressTracker.Apply(SingletonHolder1348.GetNullCheckBox(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox())), IntConstants.GetFlag(108740) <> 0)
                End If

                Dim eBox As DialogResult = SingletonHolder66.ShowPopup(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox()))

                ' The target changes only when the picker returns something other than this
                ' resource string. If it returns that string and the target is empty, the seed
                ' entry is written instead.
                If ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox()).ListValuesFormatted <> StringResources.GetString(573) Then
                    SingletonHolder05112.AddItem(InstanceHolder0805.GetTarget(Me), SelfHolder1352.Format(SelfHolder0773.FormatValues(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox()).ListValuesFormatted), StringResources.GetString(440078), ""))
                ElseIf SelfHolder0773.FormatValues(SelfHolder0502.CountItems(InstanceHolder0805.GetTarget(Me))) = "" Then
                    SingletonHolder05112.AddItem(InstanceHolder0805.GetTarget(Me), StringResources.GetString(435139))
                End If

                ' ListValuesFormatted is read above, before this call, so keep the read ahead
                ' of the dispose.
                Marker030.DisposeList(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox()))

            Case StringResources.GetString(420425)

                Dim sSelectedPath As String = ""

                ' Opens in the current target's folder with its file name when that folder
                ' exists. Otherwise it opens in the global output folder with no file name.
                If SelfHolder115.Exists(InstanceHolder08420.GetDirectory(SelfHolder0502.CountItems(InstanceHolder0805.GetTarget(Me)))) Then
                    SingletonHolder13813.SetInitialDirectory(StaticHolder0692.GetFileDialog(Me), InstanceHolder08420.GetDirectory(SelfHolder0502.CountItems(InstanceHolder0805.GetTarget(Me))))
                    InstanceHolder01010.SetFileName(StaticHolder0692.GetFileDialog(Me), SelfHolder0502.CountItems(InstanceHolder0805.GetTarget(Me)))
                Else
                    SingletonHolder13813.SetInitialDirectory(StaticHolder0692.GetFileDialog(Me), InstanceHolder1208.Current().gOutputFolder)
                    InstanceHolder01010.SetFileName(StaticHolder0692.GetFileDialog(Me), "")
                End If

                ' For one export extension, a folder is chosen instead of a file. The folder
                ' dialog starts at the file dialog's initial directory, so the block above
                ' must run first.
                If ReportRunner.jnCrystalFormatTypes(SingletonHolder079.GetSelectedIndex(SharedHolder0163.GetFormatList(Me))).Ext = StringResources.GetString(215028) Then
                    SingletonHolder1184.SetRootFolder(StaticHolder0942.GetFolderDialog(Me), CType(IntConstants.GetFlag(108760), Environment.SpecialFolder))
                    InstanceHolder07511.SetSelectedPath(StaticHolder0942.GetFolderDialog(Me), SingletonHolder0616.GetInitialDirectory(StaticHolder0692.GetFileDialog(Me)))
                    Sentinel402.SetShowNewFolderButton(StaticHolder0942.GetFolderDialog(Me), IntConstants.GetFlag(108764) <> 0)
                    SharedHolder0372.SetDescription(StaticHolder0942.GetFolderDialog(Me), StringResources.GetString(215184))
                    Dim eFolderResult As DialogResult = DialogRunner.Run(StaticHolder0942.GetFolderDialog(Me))
                    If eFolderResult = DialogResult.OK Then
                        sSelectedPath = SentinelHolder018.GetSelectedPath(StaticHolder0942.GetFolderDialog(Me))
                    End If
                Else
                    InstanceHolder782.SetFilter(StaticHolder0692.GetFileDialog(Me), StringResources.GetString(215235))
                    InstanceHolder11610.SetCheckFileExists(StaticHolder0692.GetFileDialog(Me), IntConstants.GetFlag(108768) <> 0)
                    ExportCheckSetter.SetCheckPathExists(StaticHolder0692.GetFileDialog(Me), IntConstants.GetFlag(108772) <> 0)
                    KeenMantle.SetOverwritePrompt(StaticHolder0692.GetFileDialog(Me), IntConstants.GetFlag(108776) <> 0)
                    Marker147.SetTitle(StaticHolder0692.GetFileDialog(Me), StringResources.GetString(215274))
                    Dim eResult As DialogResult = DialogRunner.Run(StaticHolder0692.GetFileDialog(Me))
                    sSelectedPath = InstanceHolder0558.GetFileName(StaticHolder0692.GetFileDialog(Me))
                End If

                ' An empty path leaves the target unchanged.
                If sSelectedPath <> "" Then
                    SingletonHolder05112.AddItem(InstanceHolder0805.GetTarget(Me), sSelectedPath)
                End If

            ' Two keys share the default-list editor.
            Case StringResources.GetString(420752), StringResources.GetString(418604)

                ' A failed load is reported but editing continues, possibly with an empty
                ' list.
                If Not TextCatalog.Load(InstanceHolder1208.Current().gAppSettingsDefaultMailFileName, tmpBrowse) Then
                    OsierHolder.CopyFile(Holder1332.BuildPath(StringResources.GetString(440099), InstanceHolder1208.Current().gAppSettingsDefaultMailFileName, StringResources.GetString(440194)))
                End If

                ' Filter returns a list that replaces tmpBrowse.
                tmpBrowse = Token116.Filter(tmpBrowse, IntConstants.GetFlag(108792) <> 0)

                ' These four entries are removed before binding, so they never appear in the
                ' editor and are not written back by the save below.
                InstanceHolder10121.Remove(tmpBrowse, StringResources.GetString(440321))
                InstanceHolder10121.Remove(tmpBrowse, StringResources.GetString(440376))
                InstanceHolder10121.Remove(tmpBrowse, StringResources.GetString(440431))
                InstanceHolder10121.Remove(tmpBrowse, StringResources.GetString(440514))

                ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox()).ListValuesAlreadySelected = SelfHolder1352.Format(SelfHolder0502.CountItems(InstanceHolder0805.GetTarget(Me)), StringResources.GetString(141121), StringResources.GetString(15098))

                PanMarker.BindList(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox()), tmpBrowse)

                InstanceHolder1473.SetSelectionMode(InstanceHolder562.GetItems(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox())), CType(IntConstants.GetFlag(108796), SelectionMode))
                InstanceHolder05813.SetMultiSelect(InstanceHolder562.GetItems(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox())), IntConstants.GetFlag(108800) <> 0)

                ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox()).bAllowEditing = IntConstants.GetFlag(108804) <> 0

                Marker1352.SetCaption(ControlTagProvider.GetOwner(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(339049))
                Sentinel70.Apply(ControlTagProvider.GetOwner(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox())), IntConstants.GetFlag(108808) <> 0)

                Dim eMailBox As DialogResult = SingletonHolder66.ShowPopup(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox()))

                If ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox()).ListValuesFormatted <> StringResources.GetString(573) Then
                    SingletonHolder05112.AddItem(InstanceHolder0805.GetTarget(Me), SelfHolder1352.Format(SelfHolder0773.FormatValues(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox()).ListValuesFormatted), StringResources.GetString(15098), StringResources.GetString(141121)))
                End If

                ' The list is rebuilt from the picker's items after the popup closes, so the
                ' save reflects entries changed in the editor.
                SentinelHolder101.ClearList(tmpBrowse)

                For iItem As Integer = IntConstants.GetFlag(108820) To SingletonHolder1387.GetCount(InstanceHolder1367.GetItemCollection(InstanceHolder562.GetItems(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox())))) - IntConstants.GetFlag(108816) Step IntConstants.GetFlag(108824)
                    Dim iItemAdded As Integer = InstanceHolder1337.Append(tmpBrowse, Token132.ToText(SingletonHolder0644.GetItem(InstanceHolder1367.GetItemCollection(InstanceHolder562.GetItems(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox()))), iItem)))
                Next

                ' Items are copied above, before the list is disposed.
                Marker030.DisposeList(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox()))

                Dim bSaved As Boolean = InstanceHolder0893.Save(InstanceHolder1208.Current().gAppSettingsDefaultMailFileName, Token075.ToArray(tmpBrowse), IntConstants.GetFlag(108828) <> 0)

            ' These keys are matched but do nothing.
            Case StringResources.GetString(113550)

            Case StringResources.GetString(418450)

            Case StringResources.GetString(418471)

            Case StringResources.GetString(420707)

        End Select

    End Sub

End Class
