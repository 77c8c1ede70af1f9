' Call proxy: sets a grid's ReadOnly.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder13112
        Public Shared Sub SetValue(grid As DataGridView, value As Boolean)
            grid.ReadOnly = value
        End Sub
    End Class
End Namespace
