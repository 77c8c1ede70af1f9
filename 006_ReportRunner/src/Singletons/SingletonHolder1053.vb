' Call proxy: the connection of a table's logon.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder1053
        Public Shared Function GetConnectionInfo(logOn As CrystalDecisions.Shared.TableLogOnInfo) As CrystalDecisions.Shared.ConnectionInfo
            Return logOn.ConnectionInfo
        End Function
    End Class
End Namespace
