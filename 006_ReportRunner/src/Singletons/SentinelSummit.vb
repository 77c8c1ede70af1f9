' Call proxy: makes the report read its tables afresh before they are logged on (ReportDocument.Refresh).
Namespace Global.Singletons
    Friend NotInheritable Class SentinelSummit
        Public Shared Sub ResetReport(report As CrystalDecisions.CrystalReports.Engine.ReportDocument)
            report.Refresh()
        End Sub
    End Class
End Namespace
