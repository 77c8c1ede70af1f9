' Call proxy: adds a column to a grid's columns.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder0354
        Public Shared Sub Add(columns As DataGridViewColumnCollection, column As DataGridViewColumn)
            columns.Add(column)
        End Sub
    End Class
End Namespace
