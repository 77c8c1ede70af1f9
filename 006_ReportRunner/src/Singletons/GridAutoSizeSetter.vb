' Call proxy: sets whether a grid sizes its columns to their cells (AutoSizeColumnsMode AllCells or None).
Namespace Global.Singletons
    Public NotInheritable Class GridAutoSizeSetter
        Public Shared Sub Apply(grid As DataGridView, value As Boolean)
            grid.AutoSizeColumnsMode = If(value, DataGridViewAutoSizeColumnsMode.AllCells, DataGridViewAutoSizeColumnsMode.None)
        End Sub
    End Class
End Namespace
