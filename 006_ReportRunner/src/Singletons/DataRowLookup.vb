' Call proxy: a row of a table's rows by index (DataRowCollection.Item), or the first row a filter selects. Where there
' is no such row (an empty batch, no current row) the callers read an empty job: a new row of the table, not added to it.
Namespace Global.Singletons
    Friend NotInheritable Class DataRowLookup
        Public Shared Function GetRow(rows As DataRowCollection, index As Integer) As DataRow
            If index >= 0 AndAlso index < rows.Count Then Return rows(index)
            Return EmptyRow(rows)
        End Function
        Public Shared Function SelectRows(rows As DataRowCollection, filter As String) As DataRow
            If rows.Count > 0 Then
                Dim selected As DataRow() = rows(0).Table.Select(filter)
                If selected.Length > 0 Then Return selected(0)
            End If
            Return EmptyRow(rows)
        End Function
        ' The collection does not show its table; the table's field is read to make the empty row.
        Private Shared Function EmptyRow(rows As DataRowCollection) As DataRow
            Dim field As System.Reflection.FieldInfo = GetType(DataRowCollection).GetField("_table", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance)
            If field Is Nothing Then Return Nothing
            Return DirectCast(field.GetValue(rows), DataTable).NewRow()
        End Function
    End Class
End Namespace
