' Copies the selected user in the user grid. A dialog supplies a name, notes and permissions,
' which are written into the current grid row. The name cell is then opened for editing and the
' same dialog is shown again. Its second result decides whether the stored field values are saved
' to the users_portal row keyed by strID.
Partial Public Class frmMireNiaAdminGroupsAndUsersList
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub ButtonItemNewCopyCurrent_Click(sender As Object, e As EventArgs)

        ' These fields are cleared so values from an earlier selection are not saved again unless
        ' they are set anew; strReportLoginConfig starts as the text "False", not empty.
        strID = ""
        strFirstName = ""
        strLastName = ""
        strPassword = ""
        strReportTags = ""
        strGroup = ""
        strEmail = ""
        strReportID = ""
        strReportPassword = ""
        strReportLoginConfig = "False"
        strHideLeftConfig = ""
        strHideRightConfig = ""
        strHideBottomConfig = ""

        Dim dlg1 = New frmMessageBoxNew
        dlg1.ShowDialog()
        ' Cancel or no result returns before the grid is changed; this path does not touch the
        ' button's Enabled state.
        If dlg1.DialogResult = Windows.Forms.DialogResult.None Or dlg1.DialogResult = Windows.Forms.DialogResult.Cancel Then
            dlg1.Dispose()
            Return
        End If

        ' The new row keeps the source row's intID as strUserID, takes its values from the
        ' dialog's three text boxes, gets an empty group and is flagged by bIsCloned.
        jnDataView.GridEXExUserList.SetValue("strUserID", jnDataView.GridEXExUserList.GetValue("intID"))
        jnDataView.GridEXExUserList.SetValue("strUserName", dlg1.TextBoxX1.Text)
        jnDataView.GridEXExUserList.SetValue("strNotes", dlg1.TextBoxX2.Text)
        jnDataView.GridEXExUserList.SetValue("strUserGroup", "")
        jnDataView.GridEXExUserList.SetValue("strUserPerms", dlg1.TextBoxX3.Text)
        jnDataView.GridEXExUserList.SetValue("bIsCloned", True)

        ' intOpacity is read from jnFunctions before the fade; each later exit calls ReportFading
        ' once more.
        intOpacity = jnFunctions.intOpacity
        jnFunctions.ReportFading(Me)


        jnDataView.GridEXExUserList.Refresh()
        ' The name cell of the current row is put in edit mode, and {END} then moves the caret to
        ' the end of its text.
        jnDataView.GridEXExUserList.EditValue(Me.GridEXExUserList.GetRowIndex(GridEXExUserList.GetRow()), jnDataView.GridEXExUserList.TableDescriptor.Columns("strUserName"))
        System.Windows.Forms.SendKeys.Send("{END}")

        ' The second showing reuses the same dialog object; only this result decides whether to
        ' save.
        Dim result = dlg1.ShowDialog()


        ' Choosing No skips the database, but the values already written into the grid row remain.
        If result = Windows.Forms.DialogResult.No Then

            dlg1.Dispose()
            Call jnFunctions.ReportFading(Me)
            Me.ButtonItemNewCopyCurrent.Enabled = True
            Return

        End If

        ' Each UpdateRecords call writes one column of the users_portal row whose intID equals
        ' strID, so saving takes fifteen separate updates; dtDateAndTime goes into both date
        ' columns.
        If Not strID = "" Then
            LoggingFunctions.AddLogSystemFile(strProgramLogPath, "Administration: Window - Group,Users,Reports - Add new user by cloning to default filters.")
            jnDataView.UpdateRecords(jnDataView.MainDB, "users_portal", "intID", strID, "strFirstName", strFirstName)
            jnDataView.UpdateRecords(jnDataView.MainDB, "users_portal", "intID", strID, "strLastName", strLastName)
            jnDataView.UpdateRecords(jnDataView.MainDB, "users_portal", "intID", strID, "strPassword", strPassword)
            jnDataView.UpdateRecords(jnDataView.MainDB, "users_portal", "intID", strID, "strGroup", strGroup)
            jnDataView.UpdateRecords(jnDataView.MainDB, "users_portal", "intID", strID, "strEmail", strEmail)
            jnDataView.UpdateRecords(jnDataView.MainDB, "users_portal", "intID", strID, "strReportLoginConfig", strReportLoginConfig)
            jnDataView.UpdateRecords(jnDataView.MainDB, "users_portal", "intID", strID, "strSSRSReportID", strReportID)
            jnDataView.UpdateRecords(jnDataView.MainDB, "users_portal", "intID", strID, "strSSRSReportPassword", strReportPassword)
            jnDataView.UpdateRecords(jnDataView.MainDB, "users_portal", "intID", strID, "strHideLeftConfig", strHideLeftConfig)
            jnDataView.UpdateRecords(jnDataView.MainDB, "users_portal", "intID", strID, "strHideRightConfig", strHideRightConfig)
            jnDataView.UpdateRecords(jnDataView.MainDB, "users_portal", "intID", strID, "strHideBottomConfig", strHideBottomConfig)
            jnDataView.UpdateRecords(jnDataView.MainDB, "users_portal", "intID", strID, "strReportTags", strReportTags)
            jnDataView.UpdateRecords(jnDataView.MainDB, "users_portal", "intID", strID, "dtDateAndTime", dtDateAndTime)
            jnDataView.UpdateRecords(jnDataView.MainDB, "users_portal", "intID", strID, "strDateAndTime", dtDateAndTime)
            jnDataView.UpdateRecords(jnDataView.MainDB, "users_portal", "intID", strID, "strChangedBy", gstrNetUserName)

            Call Me.FillReportGroupTreeViewThreaded()
            Call Me.jnFillGroupViewThreaded()

            ' The progress text is replaced at once by "Done!", passed with True.
            clsMarsUI.BusyProgress(, "Copying permissions....")

            clsMarsUI.BusyProgress(, "Done!", True)

        End If

        dlg1.Dispose()

        Call jnFunctions.ReportFading(Me)

        Me.ButtonItemNewCopyCurrent.Enabled = True

    End Sub


End Class
