' Call proxy: reads a grid row's Cells.
Namespace Global.Singletons
    Public NotInheritable Class Bamboo
        Public Shared Function GetCells(row As Object) As DataGridViewCellCollection
            Return CType(row, DataGridViewRow).Cells
        End Function
    End Class
End Namespace
