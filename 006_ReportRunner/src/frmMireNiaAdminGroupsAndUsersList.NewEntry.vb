Imports System.Math         'Funciones para manejn números
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports jnWindowsControlsLibrary

Partial Public Class frmMireNiaAdminGroupsAndUsersList
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Adds a new group or user entry to the list. The handler clears the shared str* fields, then
    ''' opens the edit form as a dialog, which works from those same fields. After the dialog
    ''' closes, a non-empty strID causes each field to be written into jnDataView under the column
    ''' name that fntSelectGroupsAndUsersObject returns. The grid and record counter are then
    ''' refreshed, and the edit form is closed on every path.
    ''' </summary>
    Public WithEvents BindingSourceGroupsAndUsers As System.Windows.Forms.BindingSource


    '
    ' *** Nuevos registros ***
    Private Sub JnButtonNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonNew.Click


        Dim du As Boolean

        du = fntUserCredentialForThisSetting("New Entry")
        ' strID is cleared first because it alone decides, after the dialog, whether anything is
        ' written; a value left from an earlier entry would be stored again.
        strID = ""
        strFirstName = ""
        strLastName = ""
        strPassword = ""
        strReportTags = ""
        strGroup = ""
        strEmail = ""
        strReportID = ""
        strReportPassword = ""
        ' The default login config is three pipe-separated zeros, "0|0|0".
        strReportLoginConfig = "0" + "|" + "0" + "|" + "0"
        strHideLeftConfig = ""
        strHideRightConfig = ""
        strHideBottomConfig = ""


        fntNewFormInstance(Me, intOpacity)


        additem_frmMireNiaIdmnMgmntGrpUsrEdit.fntLoadcombostemp(fntNewFormInstance(frmMireNiaIdmnMgmntGrpUsrEdit, intOpacity, Me))

        fntNewFormInstance(additem_frmMireNiaIdmnMgmntGrpUsrEdit, intOpacity).Text = fntSelectGroupsAndUsersObject("Grou")


        ' The handler waits here until the edit dialog is closed, so the checks below see the
        ' values left after editing.
        Dim dlgResult As DialogResult = fntDialogWindow(fntNewFormInstance(additem_frmMireNiaIdmnMgmntGrpUsrEdit, intOpacity))


        ' If strID is still empty, nothing is inserted and only the form is closed.
        If strID <> "" Then
            Dim du2 As Boolean = fntUserCredentialForThisSetting("New Entry")

            fntInsertIntoJnDataView(jnDataView, fntSelectGroupsAndUsersObject("idgrp"), strID)
            fntInsertIntoJnDataView(jnDataView, fntSelectGroupsAndUsersObject("grppas"), strPassword)

            fntInsertIntoJnDataView(jnDataView, fntSelectGroupsAndUsersObject("grpfstnm"), strFirstName)
            fntInsertIntoJnDataView(jnDataView, fntSelectGroupsAndUsersObject("grplstnm"), strLastName)
            fntInsertIntoJnDataView(jnDataView, fntSelectGroupsAndUsersObject("Group"), strGroup)
            fntInsertIntoJnDataView(jnDataView, fntSelectGroupsAndUsersObject("Emai"), strEmail)

            fntInsertIntoJnDataView(jnDataView, fntSelectGroupsAndUsersObject("LoginConfig"), strReportLoginConfig)
            fntInsertIntoJnDataView(jnDataView, fntSelectGroupsAndUsersObject("Reportid"), strReportID)
            fntInsertIntoJnDataView(jnDataView, fntSelectGroupsAndUsersObject("Reportpas"), strReportPassword)
            fntInsertIntoJnDataView(jnDataView, fntSelectGroupsAndUsersObject("Reporthideleft"), strHideLeftConfig)
            fntInsertIntoJnDataView(jnDataView, fntSelectGroupsAndUsersObject("Reporthideright"), strHideRightConfig)
            fntInsertIntoJnDataView(jnDataView, fntSelectGroupsAndUsersObject("Reporthidebottom"), strHideBottomConfig)
            fntInsertIntoJnDataView(jnDataView, fntSelectGroupsAndUsersObject("Tags"), strReportTags)

            ' The same dtDateAndTime value fills both the time and the date columns.
            fntInsertIntoJnDataView(jnDataView, fntSelectGroupsAndUsersObject("Tme"), dtDateAndTime)
            fntInsertIntoJnDataView(jnDataView, fntSelectGroupsAndUsersObject("Dte"), dtDateAndTime)
            fntInsertIntoJnDataView(jnDataView, fntSelectGroupsAndUsersObject("SheetID"), jnGroupsAndUsersFile)

            ' The grid is refilled after all inserts so the new row appears, and then the record
            ' count is updated.
            fntFillGridview(Me)
            fntRecordCounter(Me)

        End If


        ' The edit form is closed whether or not an entry was added.
        fntCloseFormInstance(additem_frmMireNiaIdmnMgmntGrpUsrEdit)
    End Sub


End Class
