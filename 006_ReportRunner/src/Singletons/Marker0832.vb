' Call proxy: sets a grid's MultiSelect.
Namespace Global.Singletons
    Public NotInheritable Class Marker0832
        Public Shared Sub SetValue(grid As DataGridView, value As Boolean)
            grid.MultiSelect = value
        End Sub
    End Class
End Namespace
