' Call proxy: sets a grid's SelectionMode.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder11717
        Public Shared Sub SetValue(grid As DataGridView, value As DataGridViewSelectionMode)
            grid.SelectionMode = value
        End Sub
    End Class
End Namespace
