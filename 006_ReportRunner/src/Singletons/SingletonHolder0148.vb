' Call proxy: reads a grid's Columns.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder0148
        Public Shared Function GetValue(grid As DataGridView) As DataGridViewColumnCollection
            Return grid.Columns
        End Function
    End Class
End Namespace
