' Call proxy: forwards to DataTable.Rows.
Namespace Global.Singletons
    Public NotInheritable Class TableRowsReader
        Public Shared Function GetRows(table As DataTable) As DataRowCollection
            Return table.Rows
        End Function
    End Class
End Namespace
