' Call proxy: forwards to ReportDocument.DataDefinition.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder09010
        Public Shared Function GetDataDefinition(report As CrystalDecisions.CrystalReports.Engine.ReportDocument) As CrystalDecisions.CrystalReports.Engine.DataDefinition
            Return report.DataDefinition
        End Function
    End Class
End Namespace
