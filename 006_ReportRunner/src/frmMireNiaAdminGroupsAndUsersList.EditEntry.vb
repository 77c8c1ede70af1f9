' Runs the edit action for the selected group or user row: it clears the shared str fields, copies
' each column of the selected row into the frmMireNiaAdminGroupsList dialog, and shows that dialog
' modally. When the dialog closes, the str fields are written back into the same row only if strID
' is non-empty. Text comparison makes the = tests on the login config value below
' case-insensitive.
Option Compare Text

Imports Singletons

Partial Public Class frmMireNiaAdminGroupsAndUsersList
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Does nothing past the loading indicator unless the grid's selected index reaches the flag
    ''' value.
    ''' </summary>
    Private Sub JnButtonEdit_Click(sender As Object, e As EventArgs)
        'edit selected group/user
        ShowIsLoading(Me, Nothing)
        If jnDataView.SelectedIndex >= IntConstants.GetFlag(69336) Then
            Dim bg As Boolean = jnFunctions.LogIt(StringResources.GetString(317417) & jnDataView.ReadSelectedRow(StringResources.GetString(5666)).ToString() & StringResources.GetString(26850))
            ' These fields are reset before the dialog opens, so any non-empty strID after
            ' ShowDialog must have been assigned while the dialog was open. That is what gates the
            ' write-back.
            strID = ""
            strFirstName = ""
            strLastName = ""
            strPassword = ""
            strReportTags = ""
            strGroup = ""
            strEmail = ""
            strReportID = ""
            strReportPassword = ""
            ' Defaults to the same value that selects rdoLoginDefault below, so the default radio
            ' option and this default stay consistent.
            strReportLoginConfig = StringResources.GetString(113175)
            strHideLeftConfig = ""
            strHideRightConfig = ""
            strHideBottomConfig = ""
            frmMireNiaAdminGroupsList.txtID.Text = jnDataView.ReadSelectedRow(StringResources.GetString(5666)).ToString()
            frmMireNiaAdminGroupsList.txtPassword.Text = jnDataView.ReadSelectedRow(StringResources.GetString(9164)).ToString()
            frmMireNiaAdminGroupsList.txtFirstName.Text = jnDataView.ReadSelectedRow(StringResources.GetString(316925)).ToString()
            frmMireNiaAdminGroupsList.txtLastName.Text = jnDataView.ReadSelectedRow(StringResources.GetString(316936)).ToString()
            frmMireNiaAdminGroupsList.txtEmail.Text = jnDataView.ReadSelectedRow(StringResources.GetString(305314)).ToString()
            frmMireNiaAdminGroupsList.cboGroup.Text = jnDataView.ReadSelectedRow(StringResources.GetString(316945)).ToString()
            frmMireNiaAdminGroupsList.txtReportTags.Text = jnDataView.ReadSelectedRow(StringResources.GetString(309222)).ToString()
            ' CBool on a string accepts "True"/"False" or numeric text and throws
            ' InvalidCastException for anything else, such as an empty cell.
            frmMireNiaAdminGroupsList.chkHideLeft.Checked = CBool(jnDataView.ReadSelectedRow(StringResources.GetString(317037)).ToString())
            frmMireNiaAdminGroupsList.chkHideRight.Checked = CBool(jnDataView.ReadSelectedRow(StringResources.GetString(317066)).ToString())
            frmMireNiaAdminGroupsList.chkHideBottom.Checked = CBool(jnDataView.ReadSelectedRow(StringResources.GetString(317097)).ToString())
            Dim c As String = Trim(jnDataView.ReadSelectedRow(StringResources.GetString(316956)).ToString())
            ' An empty value and the default value both select the default option. A value
            ' matching none of the three leaves the radio buttons unchanged.
            If c = "" Then
                frmMireNiaAdminGroupsList.rdoLoginDefault.Checked = True
            ElseIf c = Trim(StringResources.GetString(113175)) Then
                frmMireNiaAdminGroupsList.rdoLoginDefault.Checked = True
            ElseIf c = Trim(StringResources.GetString(316156)) Then
                frmMireNiaAdminGroupsList.rdoLoginSecond.Checked = True
            ElseIf c = Trim(StringResources.GetString(316171)) Then
                frmMireNiaAdminGroupsList.rdoLoginThird.Checked = True
            End If
            frmMireNiaAdminGroupsList.txtReportID.Text = jnDataView.ReadSelectedRow(StringResources.GetString(316991)).ToString()
            frmMireNiaAdminGroupsList.txtReportPassword.Text = jnDataView.ReadSelectedRow(StringResources.GetString(317008)).ToString()
            Me.Opacity = jnFunctions.intOpacity
            frmMireNiaAdminGroupsList.Icon = Me.Icon
            frmMireNiaAdminGroupsList.lblHeader.Text = lblHeader.Text
            ' The title is appended rather than replaced. The default instance is disposed after
            ' use, so the next access gets a fresh form and the suffix does not pile up.
            frmMireNiaAdminGroupsList.Text = frmMireNiaAdminGroupsList.Text & StringResources.GetString(309539)
            ' Execution blocks here until the dialog closes, and this form is dimmed while it is
            ' open.
            Dim Answer As DialogResult = frmMireNiaAdminGroupsList.ShowDialog()
            ' Disposing the default instance makes the next use of frmMireNiaAdminGroupsList
            ' create a new form, so the next edit's values start clean.
            frmMireNiaAdminGroupsList.Dispose()
            Me.Opacity = IntConstants.GetIntFactor(69372)
            ' All edits target SelectedIndex, which must still point at the row read before the
            ' dialog opened.
            If strID <> "" Then
                jnDataView.EditRow(jnDataView.SelectedIndex, StringResources.GetString(5666), strID)
                jnDataView.EditRow(jnDataView.SelectedIndex, StringResources.GetString(9164), strPassword)
                jnDataView.EditRow(jnDataView.SelectedIndex, StringResources.GetString(316925), strFirstName)
                jnDataView.EditRow(jnDataView.SelectedIndex, StringResources.GetString(316936), strLastName)
                jnDataView.EditRow(jnDataView.SelectedIndex, StringResources.GetString(316945), strGroup)
                jnDataView.EditRow(jnDataView.SelectedIndex, StringResources.GetString(305314), strEmail)
                jnDataView.EditRow(jnDataView.SelectedIndex, StringResources.GetString(316956), strReportLoginConfig)
                jnDataView.EditRow(jnDataView.SelectedIndex, StringResources.GetString(316991), strReportID)
                jnDataView.EditRow(jnDataView.SelectedIndex, StringResources.GetString(317008), strReportPassword)
                jnDataView.EditRow(jnDataView.SelectedIndex, StringResources.GetString(317037), strHideLeftConfig)
                jnDataView.EditRow(jnDataView.SelectedIndex, StringResources.GetString(317066), strHideRightConfig)
                jnDataView.EditRow(jnDataView.SelectedIndex, StringResources.GetString(317097), strHideBottomConfig)
                jnDataView.EditRow(jnDataView.SelectedIndex, StringResources.GetString(309222), strReportTags)
                ' This column is stamped with dtDateAndTime on every saved edit, not copied from
                ' the dialog.
                jnDataView.EditRow(jnDataView.SelectedIndex, StringResources.GetString(309262), dtDateAndTime.ToString())
            End If
            ' The grid is refreshed and focused whether or not anything was saved, so a cancelled
            ' edit still returns focus to the list.
            jnDataView.Refresh()
            Dim it As Boolean = jnDataView.Focus()
            Dim iv As Boolean = jnFunctions.LogIt(StringResources.GetString(317488))
        End If
    End Sub

End Class
