' Call proxy: sets a grid's AutoGenerateColumns.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder0093
        Public Shared Sub SetValue(grid As DataGridView, value As Boolean)
            grid.AutoGenerateColumns = value
        End Sub
    End Class
End Namespace
