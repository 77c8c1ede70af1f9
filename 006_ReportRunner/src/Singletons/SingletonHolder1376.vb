' Call proxy: a report table's logon (Table.LogOnInfo).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder1376
        Public Shared Function GetLogOnInfo(table As CrystalDecisions.CrystalReports.Engine.Table) As CrystalDecisions.Shared.TableLogOnInfo
            Return table.LogOnInfo
        End Function
    End Class
End Namespace
