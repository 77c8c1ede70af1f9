' Call proxy: creates a report document.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder07011
        Public Shared Function Create() As CrystalDecisions.CrystalReports.Engine.ReportDocument
            Return New CrystalDecisions.CrystalReports.Engine.ReportDocument()
        End Function
        Public Shared Function Invoke() As CrystalDecisions.CrystalReports.Engine.ReportDocument
            Return New CrystalDecisions.CrystalReports.Engine.ReportDocument()
        End Function
        Public Shared Function NewReportDocument() As CrystalDecisions.CrystalReports.Engine.ReportDocument
            Return New CrystalDecisions.CrystalReports.Engine.ReportDocument()
        End Function
    End Class
End Namespace
