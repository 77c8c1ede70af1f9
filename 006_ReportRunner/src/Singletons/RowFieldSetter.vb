' Call proxy: sets a field of a row (DataRow.Item); a column the table lacks is added first.
Namespace Global.Singletons
    Friend NotInheritable Class RowFieldSetter
        Public Shared Sub SetField(row As DataRow, column As String, value As Object)
            If Not row.Table.Columns.Contains(column) Then row.Table.Columns.Add(column, GetType(String))
            row(column) = value
        End Sub
        Public Shared Sub SetValue(row As DataRow, column As String, value As Object)
            SetField(row, column, value)
        End Sub
    End Class
End Namespace
