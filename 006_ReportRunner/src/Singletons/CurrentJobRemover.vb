' Call proxy: removes the grid's current job from the batch it shows.
Namespace Global.Singletons
    Friend NotInheritable Class CurrentJobRemover
        Public Shared Sub Invoke(grid As DataGridView)
            RemoveCurrent(grid)
        End Sub
        Public Shared Sub RemoveCurrent(grid As DataGridView)
            Dim table As DataTable = TryCast(grid.DataSource, DataTable)
            If table Is Nothing OrElse grid.CurrentRow Is Nothing OrElse grid.CurrentRow.Index >= table.Rows.Count Then Return
            table.Rows.RemoveAt(grid.CurrentRow.Index)
        End Sub
    End Class
End Namespace
