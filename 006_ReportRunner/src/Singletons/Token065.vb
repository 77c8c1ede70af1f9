' Call proxy: reads a report database's Tables.
Namespace Global.Singletons
    Public NotInheritable Class Token065
        Public Shared Function GetTables(database As Object) As Object
            Return database.Tables
        End Function
    End Class
End Namespace
