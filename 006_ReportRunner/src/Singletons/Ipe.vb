' Call proxy: forwards to DataTable.Rows.
Namespace Global.Singletons
    Public NotInheritable Class Ipe
        Public Shared Function GetRows(table As DataTable) As DataRowCollection
            Return table.Rows
        End Function
        ''' <summary>
        ''' GetValue gives the same live collection as GetRows, so rows added or removed through
        ''' either show in the table.
        ''' </summary>
        Public Shared Function GetValue(table As DataTable) As DataRowCollection
            Return table.Rows
        End Function
    End Class
End Namespace
