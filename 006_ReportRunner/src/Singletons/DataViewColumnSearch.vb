' Call proxy: whether any row of a view holds the value in the column.
Namespace Global.Singletons
    Friend NotInheritable Class DataViewColumnSearch
        Public Shared Function Contains(view As DataView, column As String, value As String) As Boolean
            ' A column the table lacks counts as no match instead of raising an error.
            If Not view.Table.Columns.Contains(column) Then Return False
            For Each rowView As DataRowView In view
                ' Each cell is trimmed and compared ignoring case, so a cell " Abc " matches
                ' "abc"; a DBNull cell becomes "", and the value searched for is not trimmed.
                If String.Equals(Convert.ToString(rowView(column)).Trim(), value, StringComparison.OrdinalIgnoreCase) Then Return True
            Next
            Return False
        End Function
        Public Shared Function ContainsValue(view As DataView, column As String, value As String) As Boolean
            Return Contains(view, column, value)
        End Function
    End Class
End Namespace
