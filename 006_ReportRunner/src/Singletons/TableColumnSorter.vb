' Call proxy: the table sorted by a column (DataView.Sort); a column the table lacks leaves the order.
Namespace Global.Singletons
    Friend NotInheritable Class TableColumnSorter
        Public Shared Function Order(table As DataTable, column As String) As DataTable
            If Not table.Columns.Contains(column) Then Return table
            Dim view As New DataView(table)
            view.Sort = "[" & column & "]"
            Return view.ToTable()
        End Function
    End Class
End Namespace
