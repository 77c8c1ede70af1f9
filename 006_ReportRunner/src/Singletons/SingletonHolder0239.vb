' Call proxy: one column of a list view, by index.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder0239
        Public Shared Function GetColumn(columns As ListView.ColumnHeaderCollection, index As Integer) As ColumnHeader
            Return columns(index)
        End Function
    End Class
End Namespace
