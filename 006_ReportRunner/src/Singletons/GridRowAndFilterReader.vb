' Call proxy: the index of the grid's (or binding's) current row (-1 with none), and the filter of a binding source.
Namespace Global.Singletons
    Friend NotInheritable Class GridRowAndFilterReader
        Public Shared Function GetRowIndex(grid As DataGridView) As Integer
            If grid.CurrentRow Is Nothing Then Return -1
            Return grid.CurrentRow.Index
        End Function
        Public Shared Function GetIndex(grid As DataGridView) As Integer
            Return GetRowIndex(grid)
        End Function
        Public Shared Function GetFilter(source As BindingSource) As String
            If source Is Nothing OrElse source.Filter Is Nothing Then Return ""
            Return source.Filter
        End Function
    End Class
End Namespace
