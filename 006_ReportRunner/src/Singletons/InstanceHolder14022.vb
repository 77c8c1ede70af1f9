' Call proxy: sets a grid's BackgroundColor.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder14022
        Public Shared Sub SetValue(grid As DataGridView, value As Color)
            grid.BackgroundColor = value
        End Sub
    End Class
End Namespace
