' Call proxy: forwards to ReportDocument.Load(file, method).
Namespace Global.Singletons
    Friend NotInheritable Class ReportLoader
        Public Shared Sub Load(report As CrystalDecisions.CrystalReports.Engine.ReportDocument, fileName As String, method As CrystalDecisions.Shared.OpenReportMethod)
            report.Load(fileName, method)
        End Sub
    End Class
End Namespace
