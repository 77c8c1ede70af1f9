' Call proxy: clears a grid's rows by unbinding its data source.
Namespace Global.Singletons
    Public NotInheritable Class Sentinel92
        Public Shared Sub Clear(grid As DataGridView)
            grid.DataSource = Nothing
        End Sub
    End Class
End Namespace
