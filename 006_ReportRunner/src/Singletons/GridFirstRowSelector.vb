' Call proxy: makes the grid's first row the current one.
Namespace Global.Singletons
    ''' <summary>
    ''' Makes the first row current by putting the current cell in its first visible column.
    ''' </summary>
    Friend NotInheritable Class GridFirstRowSelector
        Public Shared Sub Invoke(grid As DataGridView)
            MoveFirst(grid)
        End Sub
        Public Shared Sub MoveFirst(grid As DataGridView)
            For Each column As DataGridViewColumn In grid.Columns
                ' Hidden columns are skipped because a hidden cell can't be made current; with no
                ' rows or no visible column, nothing changes.
                If column.Visible AndAlso grid.Rows.Count > 0 Then
                    grid.CurrentCell = grid.Rows(0).Cells(column.Index)
                    Exit For
                End If
            Next
        End Sub
    End Class
End Namespace
