' Call proxy: adds a new job row to the batch the grid shows (DataTable.Rows.Add), or a new row to a binding (it becomes
' its current row).
Namespace Global.Singletons
    Friend NotInheritable Class NewJobRowAdder
        Public Shared Sub Invoke(grid As DataGridView)
            Dim table As DataTable = TryCast(grid.DataSource, DataTable)
            If table IsNot Nothing Then table.Rows.Add(table.NewRow())
        End Sub
    End Class
End Namespace
