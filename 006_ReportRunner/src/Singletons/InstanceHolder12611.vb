' Call proxy: sets a grid's DataSource.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder12611
        Public Shared Sub SetValue(grid As DataGridView, value As Object)
            grid.DataSource = value
        End Sub
    End Class
End Namespace
