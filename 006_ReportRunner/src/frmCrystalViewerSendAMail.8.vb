Imports Singletons

Partial Class frmCrystalViewerSendAMail
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub JnButtonGetTemplate_Click(sender As Object, e As EventArgs)

        ' This runs before the existence check, so it happens even when the folder does not exist
        ' yet.
        SingletonHolder1214.OpenPath(InstanceHolder06410.Build(InstanceHolder1208.Current().gAppSettingsFolder, StringResources.GetString(535444)))

        ' When the templates folder is missing, the defaults are copied and logged, and the method
        ' returns without showing the picker. The user has to click again to choose from the
        ' copied templates.
        If Not SelfHolder115.Exists(InstanceHolder06410.Build(InstanceHolder1208.Current().gAppSettingsFolder, StringResources.GetString(535444))) Then
            OsierHolder.CopyFile(Holder1332.BuildPath(StringResources.GetString(535465), InstanceHolder1208.Current().gAppSettingsFolder, StringResources.GetString(535560)))
            SelfReferenceHolder70.Log(Holder1332.BuildPath(StringResources.GetString(535465), InstanceHolder1208.Current().gAppSettingsFolder, StringResources.GetString(535560)))
            Return
        End If

        Dim fileNameList As ArrayList = InstanceHolder01812.Create()

        SelfHolder0514.FindFiles(InstanceHolder06410.Build(InstanceHolder1208.Current().gAppSettingsFolder, StringResources.GetString(535444)), StringResources.GetString(535926), fileNameList)

        For i As Integer = IntConstants.GetFlag(132756) To SelfHolder136.Count2(fileNameList) - IntConstants.GetFlag(132752) Step IntConstants.GetFlag(132760)
            ' Entries are rewritten in place by index, so the list keeps its order and count for
            ' the binding below.
            StaticHolder0812.SetItem(fileNameList, i, SelfHolder1352.Format(Token132.ToText(SingletonHolder1388.GetItem(fileNameList, i)), InstanceHolder06410.Build(InstanceHolder1208.Current().gAppSettingsFolder, StringResources.GetString(535786)), ""))
        Next

        ' The picker's item count comes from the form height times a factor, so a taller form
        ' shows more rows.
        InstanceHolder118.SetItemCount(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox()), CInt(InstanceHolder11114.ToInt(SingletonHolder12010.GetHeight(Me) * IntConstants.GetIntFactor(132764))))
        PanMarker.BindList(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox()), fileNameList)
        InstanceHolder1473.SetSelectionMode(InstanceHolder562.GetItems(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox())), CType(IntConstants.GetFlag(132772), SelectionMode))
        InstanceHolder05813.SetMultiSelect(InstanceHolder562.GetItems(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox())), IntConstants.GetFlag(132776) <> 0)

        SingletonHolder0434.ShowDialog(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox()), Me)

        ' Loading runs only when the picker's formatted value differs from a fixed resource value.
        ' Otherwise the form's fields stay unchanged.
        If SelfHolder0193.Compare(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox()).ListValuesFormatted, StringResources.GetString(573), IntConstants.GetFlag(132780) <> 0) <> 0 Then

            ' The file list is reused. It is cleared and then filled with the chosen template's
            ' lines, which the loop below reads.
            SentinelHolder101.ClearList(fileNameList)
            InstanceHolder06817.WriteFile(Holder1332.BuildPath(InstanceHolder1208.Current().gAppSettingsFolder, StringResources.GetString(535786), SelfHolder0773.FormatValues(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox()).ListValuesFormatted)), fileNameList)

            ' A template with no more lines than this limit fills nothing.
            If SelfHolder136.Count2(fileNameList) > IntConstants.GetFlag(132784) Then
                For ii As Integer = IntConstants.GetFlag(132792) To SelfHolder136.Count2(fileNameList) - IntConstants.GetFlag(132788) Step IntConstants.GetFlag(132860)
                    Select Case ii
                        Case 0
                            SingletonHolder05112.AddItem(InstanceHolder11413.GetFirstControl(Me), Token132.ToText(SingletonHolder1388.GetItem(fileNameList, ii)))
                        Case 1
                            SingletonHolder05112.AddItem(IvoryDynamo.GetControl(Me), Token132.ToText(SingletonHolder1388.GetItem(fileNameList, ii)))
                        Case 2
                            SingletonHolder05112.AddItem(InstanceHolder1067.GetControl(Me), Token132.ToText(SingletonHolder1388.GetItem(fileNameList, ii)))
                        Case 3
                            SingletonHolder05112.AddItem(Cassia.GetControl(Me), Token132.ToText(SingletonHolder1388.GetItem(fileNameList, ii)))
                        Case 4
                            SingletonHolder05112.AddItem(LabelTextWriter.GetControl(Me), Token132.ToText(SingletonHolder1388.GetItem(fileNameList, ii)))
                        Case 5
                            SingletonHolder05112.AddItem(Holder1422.GetControl(Me), Token132.ToText(SingletonHolder1388.GetItem(fileNameList, ii)))
                        Case 6
                            SingletonHolder05112.AddItem(InstanceHolder0648.GetControl(Me), Token132.ToText(SingletonHolder1388.GetItem(fileNameList, ii)))
                        Case 7
                            SingletonHolder05112.AddItem(Holder0312.GetControl(Me), Token132.ToText(SingletonHolder1388.GetItem(fileNameList, ii)))
                        Case 8
                            ' Only the first matching value is applied. A value that matches none
                            ' leaves every option as it was.
                            Dim tempVer As String = Token132.ToText(SingletonHolder1388.GetItem(fileNameList, ii))

                            If SelfHolder0193.Compare(tempVer, StringResources.GetString(214276), IntConstants.GetFlag(132796) <> 0) = 0 Then
                                ProgressTracker.Apply(SingletonHolder0336.GetControl(Me), IntConstants.GetFlag(132800) <> 0)
                            ElseIf SelfHolder0193.Compare(tempVer, StringResources.GetString(532659), IntConstants.GetFlag(132804) <> 0) = 0 Then
                                ProgressTracker.Apply(Kaolin.GetControl(Me), IntConstants.GetFlag(132808) <> 0)
                            ElseIf SelfHolder0193.Compare(tempVer, StringResources.GetString(532497), IntConstants.GetFlag(132812) <> 0) = 0 Then
                                ProgressTracker.Apply(InstanceHolder14415.GetControl(Me), IntConstants.GetFlag(132816) <> 0)
                            ElseIf SelfHolder0193.Compare(tempVer, StringResources.GetString(532421), IntConstants.GetFlag(132820) <> 0) = 0 Then
                                ProgressTracker.Apply(InstanceHolder232.GetControl(Me), IntConstants.GetFlag(132824) <> 0)
                            ElseIf SelfHolder0193.Compare(tempVer, StringResources.GetString(532341), IntConstants.GetFlag(132828) <> 0) = 0 Then
                                ProgressTracker.Apply(GlyphCache.GetControl(Me), IntConstants.GetFlag(132832) <> 0)
                            ElseIf SelfHolder0193.Compare(tempVer, StringResources.GetString(532255), IntConstants.GetFlag(132836) <> 0) = 0 Then
                                ProgressTracker.Apply(SentinelHolder009.GetControl(Me), IntConstants.GetFlag(132840) <> 0)
                            ElseIf SelfHolder0193.Compare(tempVer, StringResources.GetString(532557), IntConstants.GetFlag(132844) <> 0) = 0 Then
                                ProgressTracker.Apply(ZirconSlot.GetControl(Me), IntConstants.GetFlag(132848) <> 0)
                            ElseIf SelfHolder0193.Compare(tempVer, StringResources.GetString(535659), IntConstants.GetFlag(132852) <> 0) = 0 Then
                                ProgressTracker.Apply(SingletonHolder0937.GetControl(Me), IntConstants.GetFlag(132856) <> 0)
                            End If

                        Case 9
                            ' The first list line is built without the count, unlike every later
                            ' one.
                            SingletonHolder05112.AddItem(SingletonHolder0697.GetListBox(Me), InstanceHolder06410.Build(Token132.ToText(SingletonHolder1388.GetItem(fileNameList, ii)), StringResources.GetString(207922)))
                        Case Else
                            ' From the second list line on, the list box's current item count is
                            ' built into each entry, so the result depends on what the list
                            ' already holds when loading starts.
                            SingletonHolder05112.AddItem(SingletonHolder0697.GetListBox(Me), Holder1332.BuildPath(SelfHolder0502.CountItems(SingletonHolder0697.GetListBox(Me)), Token132.ToText(SingletonHolder1388.GetItem(fileNameList, ii)), StringResources.GetString(207922)))
                    End Select
                Next
            End If

        End If

        ' This runs whether or not a template was loaded, but not on the early return above.
        Marker030.DisposeList(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox()))
    End Sub

    Private Sub ButtonItemOpenTemplateDirectory_Click(sender As Object, e As EventArgs)
        SingletonHolder1214.OpenPath(InstanceHolder06410.Build(InstanceHolder1208.Current().gAppSettingsFolder, StringResources.GetString(535444)))
        ' This opens the same folder as the other button, then a path under the settings folder.
        SingletonHolder018.OpenFile(InstanceHolder06410.Build(InstanceHolder1208.Current().gAppSettingsFolder, StringResources.GetString(535786)), IntConstants.GetFlag(132864) <> 0)
    End Sub

End Class
