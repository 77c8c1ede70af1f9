' Call proxy: makes the grid's last row the current one (after a row was added), refreshes the grid, or commits the
' row being added to a binding.
Namespace Global.Singletons
    Friend NotInheritable Class GridLastRowSelector
        Public Shared Sub Invoke(grid As DataGridView)
            If grid.Rows.Count > 0 Then grid.CurrentCell = grid.Rows(grid.Rows.Count - 1).Cells(FirstVisibleColumn(grid))
        End Sub
        Private Shared Function FirstVisibleColumn(grid As DataGridView) As Integer
            For Each column As DataGridViewColumn In grid.Columns
                If column.Visible Then Return column.Index
            Next
            Return 0
        End Function
    End Class
End Namespace
