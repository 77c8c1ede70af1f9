Imports Singletons

Partial Public Class frmCrystalViewerSendAMail
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "User Address List Maint"

    ''' <summary>
    ''' Any exception in the sequence below is only logged, so a failure part-way leaves the
    ''' saved list as it was.
    ''' </summary>
    Private Sub JnButtonBrowseUserAddressList(ByVal sender As Object, ByVal e As EventArgs)

        Dim arrFiles As ArrayList = InstanceHolder01812.Create()
        Try
            Dim tmp As String = SelfHolder1352.Format(DriftwoodSlot.GetLocation(SingletonHolder04811.GetPath(InstanceHolder13723.GetInstance())), StringResources.GetString(6679), StringResources.GetString(47622))
            Dim AddressListSettingsFileName As String = SingletonHolder13914.AppendMessage(InstanceHolder1208.Current().gAppSettingsFolder, StringResources.GetString(6679), tmp, StringResources.GetString(533311))
            If FileExistenceChecker2.Exists(AddressListSettingsFileName) Then
                ' A failed load does not stop the handler: the file is reset and arrFiles
                ' keeps whatever Load left in it.
                If Not TextCatalog.Load(AddressListSettingsFileName, arrFiles) Then
                    OsierHolder.CopyFile(Holder1332.BuildPath(StringResources.GetString(440099), AddressListSettingsFileName, StringResources.GetString(440194)))
                End If
            End If
            ' The current recipients are offered as one joined entry only when both controls
            ' pass their checks.
            If (SelfHolder0193.Compare(SelfHolder0773.FormatValues(SelfHolder0502.CountItems(InstanceHolder11413.GetFirstControl(Me))), "", IntConstants.GetFlag(132604) <> 0) And &HFFFFFFFFL) > (IntConstants.GetFlag(132608) And &HFFFFFFFFL) And (SelfHolder0193.Compare(SelfHolder0773.FormatValues(SelfHolder0502.CountItems(IvoryDynamo.GetSecondControl(Me))), "", IntConstants.GetFlag(132612) <> 0) And &HFFFFFFFFL) > (IntConstants.GetFlag(132616) And &HFFFFFFFFL) Then
                InstanceHolder1337.AddToList(arrFiles, Holder1332.BuildPath(SelfHolder0773.FormatValues(SelfHolder0502.CountItems(InstanceHolder11413.GetFirstControl(Me))), StringResources.GetString(205412), SelfHolder0773.FormatValues(SelfHolder0502.CountItems(IvoryDynamo.GetSecondControl(Me)))))
            End If
            arrFiles = Token116.Browse(arrFiles, IntConstants.GetFlag(132620) <> 0)
            ' Built exactly as the entry added above, so the current recipients can match an
            ' item in the picker.
            ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox()).ListValuesAlreadySelected = Holder1332.BuildPath(SelfHolder0773.FormatValues(SelfHolder0502.CountItems(InstanceHolder11413.GetFirstControl(Me))), StringResources.GetString(205412), SelfHolder0773.FormatValues(SelfHolder0502.CountItems(IvoryDynamo.GetSecondControl(Me))))
            PanMarker.BindList(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox()), arrFiles)
            InstanceHolder1473.SetSelectionMode(InstanceHolder562.GetItems(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox())), CType(IntConstants.GetFlag(132624), SelectionMode))
            InstanceHolder05813.SetMultiSelect(InstanceHolder562.GetItems(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox())), IntConstants.GetFlag(132628) <> 0)
            ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox()).bAllowEditing = IntConstants.GetFlag(132632) <> 0
            Marker1352.SetText(ControlTagProvider.GetControl(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(339049))
            Sentinel70.Apply(ControlTagProvider.GetControl(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox())), IntConstants.GetFlag(132636) <> 0)
            SingletonHolder66.Refresh(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox()))
            ' The recipient controls are overwritten only when the formatted selection differs
            ' from this resource text; otherwise they keep their values.
            If SelfHolder0193.Compare(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox()).ListValuesFormatted, StringResources.GetString(573), IntConstants.GetFlag(132640) <> 0) <> 0 Then
                ' Both controls are filled from the same formatted selection, each with its
                ' own Pad argument.
                SingletonHolder05112.AddItem(InstanceHolder11413.GetFirstControl(Me), BitmapCodec.Pad(SelfHolder0773.FormatValues(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox()).ListValuesFormatted), IntConstants.GetFlag(132644), StringResources.GetString(1301)))
                SingletonHolder05112.AddItem(IvoryDynamo.GetSecondControl(Me), BitmapCodec.Pad(SelfHolder0773.FormatValues(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox()).ListValuesFormatted), IntConstants.GetFlag(132648), StringResources.GetString(1301)))
                InstanceHolder1188.Validate(InstanceHolder11413.GetFirstControl(Me))
            End If
            ' The saved list is rebuilt from the picker's items, so edits and removals made in
            ' the picker are what gets stored.
            SentinelHolder101.ClearList(arrFiles)
            For index As Integer = IntConstants.GetFlag(132656) To SingletonHolder1387.GetCount(InstanceHolder1367.GetCollection(InstanceHolder562.GetItems(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox())))) - IntConstants.GetFlag(132652) Step IntConstants.GetFlag(132660)
                InstanceHolder1337.AddToList(arrFiles, Token132.ToText(SingletonHolder0644.GetItem(InstanceHolder1367.GetCollection(InstanceHolder562.GetItems(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox()))), index)))
            Next
            ' The picker list is disposed only after its items are copied out above; reading
            ' them afterwards would be too late.
            Marker030.DisposeList(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox()))
            ' Saving happens whether or not the recipient controls were changed.
            InstanceHolder0893.Save(AddressListSettingsFileName, Token075.ToArray(arrFiles), IntConstants.GetFlag(132664) <> 0)

        Catch ex As Exception
            SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(535321), Bryony.GetMessage(ex)))
        End Try
    End Sub
#End Region

End Class
