' Call proxy: forwards to the project's jnCrystal.jnDatabaseGetTableProperty.
Namespace Global.Singletons
    Public NotInheritable Class SelfHolder1133
        Public Shared Function GetTableInfo(report As CrystalDecisions.CrystalReports.Engine.ReportDocument, tableName As String, propertyName As String) As String
            Return Global.Report_Runner.jnCrystal.jnDatabaseGetTableProperty(report, tableName, propertyName)
        End Function
        Public Shared Function GetTableProperty(report As CrystalDecisions.CrystalReports.Engine.ReportDocument, tableName As String, propertyName As String) As String
            Return Global.Report_Runner.jnCrystal.jnDatabaseGetTableProperty(report, tableName, propertyName)
        End Function
    End Class
End Namespace
