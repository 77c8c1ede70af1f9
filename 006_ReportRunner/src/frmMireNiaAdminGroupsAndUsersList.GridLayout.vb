' Keeps the order of up to five named grid columns across sessions, and turns grid clicks, double
' clicks and Enter into a selected record. jnSaveGridLayout copies each visible column's
' DisplayIndex into My.Settings, and jnLoadGridLayout_2 writes those values back, so both must
' cover the same column names. The click and key handlers set the shared intCurrentRecord from the
' current row through jnGetCurrentRecord before jnSpawnConfirmPassword opens.
' jnResetGridToCurrentRecord moves the current cell to the row whose Primary_Key_GUID matches a
' given string, falling back to the first row.
Partial Public Class frmMireNiaAdminGroupsAndUsersList
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Save Restore Layout of grid"

    ''' <summary>
    ''' Only visible columns are recorded, so a hidden column's setting keeps whatever was stored
    ''' before. The values are assigned to My.Settings, but this method does not call Save.
    ''' </summary>
    Private Sub jnSaveGridLayout()

        For intCount As Integer = 0 To DataGridViewGroupsAndUsers.ColumnCount - 1

            Dim CurrentColumnName = DataGridViewGroupsAndUsers.Columns.Item(intCount).Name

            If CurrentColumnName = "Customer" _
            AndAlso DataGridViewGroupsAndUsers.Columns.Item(intCount).Visible Then
                My.Settings.DataGridViewGroupsAndUsersChild_CustomerIndex = DataGridViewGroupsAndUsers.Columns.Item(intCount).DisplayIndex
            ElseIf CurrentColumnName = "Host_GUID" _
               AndAlso DataGridViewGroupsAndUsers.Columns.Item(intCount).Visible Then
                My.Settings.DataGridViewGroupsAndUsersChild_HostGUIDIndex = DataGridViewGroupsAndUsers.Columns.Item(intCount).DisplayIndex
            ElseIf CurrentColumnName = "User_ID" _
               AndAlso DataGridViewGroupsAndUsers.Columns.Item(intCount).Visible Then
                My.Settings.DataGridViewGroupsAndUsersChild_UserIDIndex = DataGridViewGroupsAndUsers.Columns.Item(intCount).DisplayIndex
            ElseIf CurrentColumnName = "Password_4_Hashed" _
                          AndAlso DataGridViewGroupsAndUsers.Columns.Item(intCount).Visible Then
                My.Settings.DataGridViewGroupsAndUsersChild_PassWordIndex = DataGridViewGroupsAndUsers.Columns.Item(intCount).DisplayIndex
            ElseIf CurrentColumnName = "Customer_GUID" _
                                      AndAlso DataGridViewGroupsAndUsers.Columns.Item(intCount).Visible Then
                My.Settings.DataGridViewGroupsAndUsersChild_CustomerGUIDIndex = DataGridViewGroupsAndUsers.Columns.Item(intCount).DisplayIndex


            End If

        Next

    End Sub

    ''' <summary>
    ''' Columns are restored in collection order. Assigning a DisplayIndex shifts the other columns
    ''' to make room, so a later assignment can move a column placed earlier. For example, setting
    ''' Customer to 0 and then Host_GUID to 0 pushes Customer to 1.
    ''' </summary>
    Private Sub jnLoadGridLayout_2()

        For intCount As Integer = 0 To DataGridViewGroupsAndUsers.ColumnCount - 1

            Dim CurrentColumnName = DataGridViewGroupsAndUsers.Columns.Item(intCount).Name

            If CurrentColumnName = "Customer" _
            AndAlso DataGridViewGroupsAndUsers.Columns.Item(intCount).Visible Then
                DataGridViewGroupsAndUsers.Columns.Item(intCount).DisplayIndex = My.Settings.DataGridViewGroupsAndUsersChild_CustomerIndex
            ElseIf CurrentColumnName = "Host_GUID" _
               AndAlso DataGridViewGroupsAndUsers.Columns.Item(intCount).Visible Then
                DataGridViewGroupsAndUsers.Columns.Item(intCount).DisplayIndex = My.Settings.DataGridViewGroupsAndUsersChild_HostGUIDIndex
            ElseIf CurrentColumnName = "User_ID" _
               AndAlso DataGridViewGroupsAndUsers.Columns.Item(intCount).Visible Then
                DataGridViewGroupsAndUsers.Columns.Item(intCount).DisplayIndex = My.Settings.DataGridViewGroupsAndUsersChild_UserIDIndex


            ElseIf CurrentColumnName = "Password_4_Hashed" _
          AndAlso DataGridViewGroupsAndUsers.Columns.Item(intCount).Visible Then
                DataGridViewGroupsAndUsers.Columns.Item(intCount).DisplayIndex = My.Settings.DataGridViewGroupsAndUsersChild_PassWordIndex
            ElseIf CurrentColumnName = "Customer_GUID" _
                                      AndAlso DataGridViewGroupsAndUsers.Columns.Item(intCount).Visible Then
                DataGridViewGroupsAndUsers.Columns.Item(intCount).DisplayIndex = My.Settings.DataGridViewGroupsAndUsersChild_CustomerGUIDIndex



            End If

        Next


    End Sub

#End Region

#Region "Groups and Users Grid"

    ''' <summary>
    ''' Any exception raised while reading the current row sets intCurrentRecord to -1, so a value
    ''' from an earlier row is not kept.
    ''' </summary>
    Private Sub DataGridViewGroupsAndUsers_Click(sender As Object, e As EventArgs)
        Try
            Dim currentRow As DataGridViewRow = DataGridViewGroupsAndUsers.CurrentRow
            intCurrentRecord = jnGetCurrentRecord(currentRow)
        Catch ex As Exception
            intCurrentRecord = -1
        End Try


    End Sub

    ''' <summary>
    ''' Passes Me as sender and Nothing as event arguments, the same call the Enter key makes.
    ''' </summary>
    Private Sub DataGridViewGroupsAndUsers_DoubleClick(sender As Object, e As EventArgs)
        Dim currentRow As DataGridViewRow
        currentRow = DataGridViewGroupsAndUsers.CurrentRow
        intCurrentRecord = jnGetCurrentRecord(currentRow)
        jnSpawnConfirmPassword(Me, Nothing)
    End Sub


    Private Sub DataGridViewGroupsAndUsers_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            ' Setting SuppressKeyPress also marks the key as handled, so Enter does not go on to
            ' produce a key press for the grid.
            e.SuppressKeyPress = True
            ' intCurrentRecord is refreshed here, so the dialog uses the row that is current
            ' when Enter is pressed.
            intCurrentRecord = jnGetCurrentRecord(DataGridViewGroupsAndUsers.CurrentRow)
            jnSpawnConfirmPassword(Me, Nothing)
        End If

    End Sub

    Private Sub jnResetGridToCurrentRecord(strSearchGUID As String)
' This label is where the search restarts. The fallback branch jumps back here with the first
' row's GUID, which the second pass finds at row 0. So at most two passes run, and the method
' needs at least one row whenever no match exists.
Create_a_GUID_To_Track_the_link_back_to_the_flow_chart_element:

        'Based on the table set the data fields on the form 
        Dim intCounter As Integer = 0
        ' Example: searching for "B" in rows keyed A, B, C stops with intCounter = 1. Exit For
        ' leaves the counter on the matching row, whereas a completed loop would leave it at
        ' RowCount.
        Dim blnFoundMatchingGUID As Boolean = False
        For intCounter = 0 To Me.DataGridViewGroupsAndUsers.RowCount - 1
            If Me.DataGridViewGroupsAndUsers.Rows(intCounter).Cells("Primary_Key_GUID").Value.ToString = strSearchGUID Then
                blnFoundMatchingGUID = True
                Exit For
            End If
        Next

        ' Setting CurrentCell to the row's first cell makes that row current and scrolls it into
        ' view.
        If blnFoundMatchingGUID Then
            'This is probably the correct account to be restoring to 
            Me.DataGridViewGroupsAndUsers.CurrentCell = Me.DataGridViewGroupsAndUsers.Rows(intCounter).Cells(0)

            Exit Sub
        Else
            ' When no row matches, the first row's key becomes the new search value.
            strSearchGUID = Me.DataGridViewGroupsAndUsers.Rows(0).Cells("Primary_Key_GUID").Value.ToString

            GoTo Create_a_GUID_To_Track_the_link_back_to_the_flow_chart_element

        End If

    End Sub

#End Region

End Class
