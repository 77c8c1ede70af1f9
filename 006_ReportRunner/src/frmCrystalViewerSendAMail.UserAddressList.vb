' Lets the user pick To/CC address pairs from a per-user saved list. The saved entries are loaded,
' the current To and CC text is added as one combined entry, duplicates are removed, and the list
' is shown in a checked-list dialog. After the dialog closes, its formatted result is split back
' into the two boxes, and the checked items are written back to the same file. The dialog is
' configured before ShowDialog, and its items are read before it is disposed. Any exception is
' logged instead of shown.
Imports Singletons

Partial Public Class frmCrystalViewerSendAMail
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "User Address List Maint"

    Private Sub JnButtonBrowseUserAddressList(ByVal sender As Object, ByVal e As EventArgs)

        Dim arrFiles As ArrayList = New ArrayList()
        Try
            ' Occurrences of the joiner string used on the next line are replaced in the user
            ' value, so the file name is built from a single cleaned segment.
            Dim tmp As String = Replace(DriftwoodSlot.GetLocation(UserNameReader.GetName(CurrentUserAccess.GetInstance())), StringResources.GetString(6679), StringResources.GetString(47622))
            Dim AddressListSettingsFileName As String = My.Application.gAppSettingsFolder & StringResources.GetString(6679) & tmp & StringResources.GetString(533311)
            If IO.File.Exists(AddressListSettingsFileName) Then
                ' A failed load only warns; the method carries on with whatever the list holds.
                If Not TextCatalog.Load(AddressListSettingsFileName, arrFiles) Then
                    jnFunctions.jnMsgBoxOKWarningExclamation(StringResources.GetString(440099) & AddressListSettingsFileName & StringResources.GetString(440194))
                End If
            End If
            ' Both trimmed boxes are compared with the empty string, and the combined entry is
            ' added only when both masked results pass their thresholds.
            If (CompilerServices.Operators.CompareString(Trim(Me.TextBoxToAddress.Text), "", IntConstants.GetFlag(132604) <> 0) And &HFFFFFFFFL) > (IntConstants.GetFlag(132608) And &HFFFFFFFFL) And (CompilerServices.Operators.CompareString(Trim(Me.TextBoxCCAddress.Text), "", IntConstants.GetFlag(132612) <> 0) And &HFFFFFFFFL) > (IntConstants.GetFlag(132616) And &HFFFFFFFFL) Then
                arrFiles.Add(Trim(Me.TextBoxToAddress.Text) & StringResources.GetString(205412) & Trim(Me.TextBoxCCAddress.Text))
            End If
            arrFiles = jnFunctions.jnArrayList_RemoveDuplicates(arrFiles, IntConstants.GetFlag(132620) <> 0)
            ' Uses the same To/CC joiner as the added entry, so the current pair can match a list
            ' value.
            My.Forms.frmActiveDirectoryGroups.ListValuesAlreadySelected = Trim(Me.TextBoxToAddress.Text) & StringResources.GetString(205412) & Trim(Me.TextBoxCCAddress.Text)
            My.Forms.frmActiveDirectoryGroups.BindList(arrFiles)
            My.Forms.frmActiveDirectoryGroups.CheckedListBox1.SelectionMode = CType(IntConstants.GetFlag(132624), SelectionMode)
            My.Forms.frmActiveDirectoryGroups.CheckedListBox1.CheckOnClick = IntConstants.GetFlag(132628) <> 0
            My.Forms.frmActiveDirectoryGroups.bAllowEditing = IntConstants.GetFlag(132632) <> 0
            My.Forms.frmActiveDirectoryGroups.Label1.Text = StringResources.GetString(339049)
            My.Forms.frmActiveDirectoryGroups.Label1.Visible = IntConstants.GetFlag(132636) <> 0
            My.Forms.frmActiveDirectoryGroups.ShowDialog()
            ' The boxes change only when the dialog returns something other than this resource
            ' value. Otherwise the user's text stays as it was.
            If CompilerServices.Operators.CompareString(My.Forms.frmActiveDirectoryGroups.ListValuesFormatted, StringResources.GetString(573), IntConstants.GetFlag(132640) <> 0) <> 0 Then
                ' Splits the formatted result by field position, using the same delimiter for the
                ' To and CC parts.
                Me.TextBoxToAddress.Text = jnFunctions.jnParseField(Trim(My.Forms.frmActiveDirectoryGroups.ListValuesFormatted), IntConstants.GetFlag(132644), StringResources.GetString(1301))
                Me.TextBoxCCAddress.Text = jnFunctions.jnParseField(Trim(My.Forms.frmActiveDirectoryGroups.ListValuesFormatted), IntConstants.GetFlag(132648), StringResources.GetString(1301))
                Me.TextBoxToAddress.Focus()
            End If
            ' Only the checked items are kept from here on, so unchecked entries are left out of
            ' the saved file.
            arrFiles.Clear()
            For index As Integer = IntConstants.GetFlag(132656) To CheckedItemsReader.GetCollection(PickerCheckListAccess.GetItems(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox()))).Count - IntConstants.GetFlag(132652) Step IntConstants.GetFlag(132660)
                arrFiles.Add(Convert.ToString(CheckedItemsReader.GetCollection(PickerCheckListAccess.GetItems(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox())))(index)))
            Next
            My.Forms.frmActiveDirectoryGroups.Dispose()
            ' The file is created or overwritten even if it did not exist before the load.
            TextFileWriter.Save(AddressListSettingsFileName, CType(arrFiles.ToArray(GetType(String)), String()), IntConstants.GetFlag(132664) <> 0)

        Catch ex As Exception
            ' If an exception is raised before the save, the file on disk stays unchanged.
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(535321) & ex.Message)
        End Try
    End Sub
#End Region

End Class
