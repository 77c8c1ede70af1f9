' Call proxy: the number of rows of a grid.
Namespace Global.Singletons
    Friend NotInheritable Class Marker0222
        Public Shared Function GetRowCount(grid As DataGridView) As Integer
            Return grid.Rows.Count
        End Function
        Public Shared Function GetCount(grid As DataGridView) As Integer
            Return grid.Rows.Count
        End Function
    End Class
End Namespace
