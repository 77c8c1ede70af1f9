' Call proxy (the burst code's form): shows a view in a grid.
Namespace Global.Singletons
    Partial Public NotInheritable Class InstanceHolder12611
        Public Shared Sub SetDataSource(grid As DataGridView, view As DataView)
            grid.DataSource = view
        End Sub
    End Class
End Namespace
