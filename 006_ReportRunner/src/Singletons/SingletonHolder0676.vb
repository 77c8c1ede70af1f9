' Call proxy: a list view's columns.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder0676
        Public Shared Function GetColumns(list As ListView) As ListView.ColumnHeaderCollection
            Return list.Columns
        End Function
    End Class
End Namespace
