' Call proxy: forwards to ReportDocument.ReportDefinition.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder122
        Public Shared Function GetDefinition(report As CrystalDecisions.CrystalReports.Engine.ReportDocument) As CrystalDecisions.CrystalReports.Engine.ReportDefinition
            Return report.ReportDefinition
        End Function
    End Class
End Namespace
