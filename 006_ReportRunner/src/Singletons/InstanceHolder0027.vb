' Call proxy: logs a report table on to its XML/ADO.NET data (jnCrystal.jnLoginADONetXML, which answers True when it failed); True when it did.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder0027
        Public Shared Function SetXmlLogOn(ByRef report As CrystalDecisions.CrystalReports.Engine.ReportDocument, tableName As String, userID As String, password As String, path As String, database As String) As Boolean
            Return Not Global.Report_Runner.jnCrystal.jnLoginADONetXML(report, tableName, userID, password, path, database)
        End Function
    End Class
End Namespace
