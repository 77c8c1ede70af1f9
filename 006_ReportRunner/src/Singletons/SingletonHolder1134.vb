' Call proxy: reads a report table's Location (the name jnCrystal.jnDatabaseGetTableProperty matches on).
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder1134
        Public Shared Function GetName(table As Object) As String
            Return table.Location
        End Function
    End Class
End Namespace
