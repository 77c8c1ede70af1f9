' Call proxy: reads a grid row's Index.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder0756
        Public Shared Function GetIndex(row As DataGridViewRow) As Integer
            Return row.Index
        End Function
    End Class
End Namespace
