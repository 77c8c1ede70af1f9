' Call proxy: reads a grid's CurrentRow.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder04511
        Public Shared Function GetCurrentGridRow(grid As DataGridView) As DataGridViewRow
            Return grid.CurrentRow
        End Function
    End Class
End Namespace
