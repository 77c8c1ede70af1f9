' Call proxy: makes the grid's next row the current one.
Namespace Global.Singletons
    Friend NotInheritable Class NextGridRowSelector
        Public Shared Sub MoveNext(grid As DataGridView)
            If grid.CurrentRow Is Nothing OrElse grid.CurrentRow.Index >= grid.Rows.Count - 1 Then Return
            grid.CurrentCell = grid.Rows(grid.CurrentRow.Index + 1).Cells(grid.CurrentCell.ColumnIndex)
        End Sub
    End Class
End Namespace
