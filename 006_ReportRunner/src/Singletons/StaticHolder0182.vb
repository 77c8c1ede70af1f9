' Call proxy: a row of a table's rows by index (DataRowCollection.Item), or the rows a filter selects.
Namespace Global.Singletons
    Friend NotInheritable Class StaticHolder0182
        Public Shared Function GetRow(rows As DataRowCollection, index As Integer) As DataRow
            Return rows(index)
        End Function
        Public Shared Function SelectRows(rows As DataRowCollection, filter As String) As DataRow()
            If rows.Count = 0 Then Return New DataRow() {}
            Return rows(0).Table.Select(filter)
        End Function
    End Class
End Namespace
