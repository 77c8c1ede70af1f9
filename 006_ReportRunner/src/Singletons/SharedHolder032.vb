' Call proxy: a connection's server (or DSN) name.
Namespace Global.Singletons
    Friend NotInheritable Class SharedHolder032
        Public Shared Function GetServerName(connection As CrystalDecisions.Shared.ConnectionInfo) As String
            Return connection.ServerName
        End Function
    End Class
End Namespace
