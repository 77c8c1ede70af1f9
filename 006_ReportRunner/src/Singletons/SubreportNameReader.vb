' Call proxy: the name a subreport's panels are captioned with.
Namespace Global.Singletons
    Friend NotInheritable Class SubreportNameReader
        Public Shared Function GetName(report As CrystalDecisions.CrystalReports.Engine.ReportDocument) As String
            Return report.Name
        End Function
    End Class
End Namespace
