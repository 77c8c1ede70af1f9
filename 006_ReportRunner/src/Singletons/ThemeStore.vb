' Call proxy: reads a table's Columns.
Namespace Global.Singletons
    Public NotInheritable Class ThemeStore
        Public Shared Function GetValue(table As DataTable) As DataColumnCollection
            Return table.Columns
        End Function
    End Class
End Namespace
