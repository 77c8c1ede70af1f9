' Call proxy: a connection's database name.
Namespace Global.Singletons
    Friend NotInheritable Class SessionStateMarker
        Public Shared Function GetDatabaseName(connection As CrystalDecisions.Shared.ConnectionInfo) As String
            Return connection.DatabaseName
        End Function
    End Class
End Namespace
