' Call proxy: reads a cell of a grid row by its index.
Namespace Global.Singletons
    Public NotInheritable Class UplandKeeper
        Public Shared Function GetCell(cells As DataGridViewCellCollection, index As Integer) As DataGridViewCell
            Return cells(index)
        End Function
    End Class
End Namespace
