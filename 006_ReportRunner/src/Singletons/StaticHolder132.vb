' Call proxy: redraws a grid (Refresh).
Namespace Global.Singletons
    Public NotInheritable Class StaticHolder132
        Public Shared Sub Restore(grid As DataGridView)
            grid.Refresh()
        End Sub
    End Class
End Namespace
