' Call proxy: reads a table column's ColumnName.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder07213
        Public Shared Function GetValue(column As DataColumn) As String
            Return column.ColumnName
        End Function
    End Class
End Namespace
