' Call proxy: sets a column of a row of a view; a burst table read from no file gets the column on its first write.
Namespace Global.Singletons
    Friend NotInheritable Class RowViewValueSetter
        Public Shared Sub SetItem(row As DataRowView, column As String, value As Object)
            If Not row.Row.Table.Columns.Contains(column) Then row.Row.Table.Columns.Add(column)
            row(column) = value
        End Sub
    End Class
End Namespace
