' Call proxy: the logon properties of a table's connection, for the log (the report engine stand-in does not hand back a single property by name).
Namespace Global.Singletons
    Friend NotInheritable Class ConnectionLogonProperties
        Public Shared Function GetAttribute(connection As CrystalDecisions.Shared.ConnectionInfo, name As String) As Object
            Return If(connection.LogonProperties Is Nothing, Nothing, connection.LogonProperties.ToString())
        End Function
    End Class
End Namespace
