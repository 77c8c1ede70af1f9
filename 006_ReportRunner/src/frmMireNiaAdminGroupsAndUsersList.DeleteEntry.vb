' Deletes the record selected in this list form after a Yes/No confirmation. The primary key is
' read from the data view at cmjnPKColNo, with single quotes doubled, and used to delete the
' group's membership rows and its jnNgGroups row. When the current command equals the super-user
' level, the matching jnNgUsers row and every membership naming the key as EntityID are deleted
' too. A count query then checks that the group row is gone before the list is refreshed and the
' tab is closed.
Imports DevComponents.DotNetBar
Imports Report_Runner.Library.Utility
Imports Report_Runner.Library
Imports System.DirectoryServices.AccountManagement
Imports DevComponents.Tree
Imports System.Security.Cryptography
Imports System.Net.Mail
Imports System.Net.Mime.MediaTypeNames
Imports DevComponents.AdvTree
Imports System.Drawing.Printing
Imports Chilkat
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine


Partial Public Class frmMireNiaAdminGroupsAndUsersList
    Inherits Office2007Form

#Region "Delete Button"

    Private Sub JnButtonDelete_Click(sender As Object, e As EventArgs)

        Dim isSuperUser As Boolean = False

        ' The key is used here only for the confirmation text; each query below reads it again
        ' from the same view cell.
        Dim RecordID As String = Me.jnDataView.Item(Me.cmjnPKColNo).Row.ItemArray.GetValue(Me.cmjnPKColNo)

        ' Super-user status is settled before the prompt by comparing the current command value
        ' with the super-user level.
        If myModuleCodeDevCust.jnFunctions_Command = myModuleCodeDevCust.JnNgSecurityUserLevelSuperUser Then
            isSuperUser = True
        End If

        If MsgBox("Are you sure you want to delete this record?  ID = " & RecordID, MsgBoxStyle.YesNo, " Delete Record") = MsgBoxResult.Yes Then

            ' "set rowcount 1" limits this delete to at most one membership row for the group.
            myModuleCodeDevCust.SqlExecuteNonQuery(myModuleCodeDevCust.CurrentReportRunnerConnString,
                                 "set rowcount 1 Delete from jnNgGroupMembers where groupID='" & Me.jnDataView(Me.cmjnPKColNo).Row.ItemArray.GetValue(Me.cmjnPKColNo).ToString().Replace("'", "''") & "'")

            ' The key column's name comes from the schema table row at the same index as the key
            ' column.
            myModuleCodeDevCust.SqlExecuteNonQuery(myModuleCodeDevCust.CurrentReportRunnerConnString,
                                 " Delete from jnNgGroups where " & Me.jnSYSregularn.jnCurrentRecord.JnListRecordsSchemaTable.Rows.Item(Me.cmjnPKColNo).Item("ColumnName") & "='" & Me.jnDataView(Me.cmjnPKColNo).Row.ItemArray.GetValue(Me.cmjnPKColNo).ToString().Replace("'", "''") & "'")

            If isSuperUser Then

                myModuleCodeDevCust.SqlExecuteNonQuery(myModuleCodeDevCust.CurrentReportRunnerConnString,
                            "set rowcount 1 Delete from jnNgUsers where " & Me.jnSYSregularn.jnCurrentRecord.JnListRecordsSchemaTable.Rows.Item(Me.cmjnPKColNo).Item("ColumnName") & "='" & Me.jnDataView(Me.cmjnPKColNo).Row.ItemArray.GetValue(Me.cmjnPKColNo).ToString().Replace("'", "''") & "'")

                'remove the user from its groups, if a SuperUser does it.
                myModuleCodeDevCust.SqlExecuteNonQuery(myModuleCodeDevCust.CurrentReportRunnerConnString,
                                 "delete from jnNgGroupMembers where EntityID='" & Me.jnDataView(Me.cmjnPKColNo).Row.ItemArray.GetValue(Me.cmjnPKColNo).ToString().Replace("'", "''") & "'")


            End If

            ' Re-reads jnNgGroups by the same key to confirm the delete took effect.
            Dim myDelRecCount As String = myModuleCodeDevCust.SqlExecuteScalar(myModuleCodeDevCust.CurrentReportRunnerConnString,
                         "Select Count(*) from jnNgGroups where " _
                              & Me.jnSYSregularn.jnCurrentRecord.JnListRecordsSchemaTable.Rows.Item(Me.cmjnPKColNo).Item("ColumnName") _
                              & "='" & Me.jnDataView(Me.cmjnPKColNo).Row.ItemArray.GetValue(Me.cmjnPKColNo).ToString().Replace("'", "''") & "'")

            ' On a nonzero count no message is shown and the tab stays open.
            If myDelRecCount = 0 Then

                CodeProject.MsgBoxInfo("Delete Successful", "Delete")

                CodeProject.jnMenuRefreshList(Me)

                cmjnCloseCurrentTab(Me)

            End If

        End If

    End Sub

#End Region

End Class
