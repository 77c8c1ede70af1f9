' Call proxy: reads a grid's Rows.
Namespace Global.Singletons
    Public NotInheritable Class GridRowsReader
        Public Shared Function GetItems(grid As Object) As Object
            Return grid.Rows
        End Function
    End Class
End Namespace
