' Call proxy: forwards to SubreportObject.OpenSubreport.
Namespace Global.Singletons
    Friend NotInheritable Class Holder0753
        Public Shared Function Open(subreport As CrystalDecisions.CrystalReports.Engine.SubreportObject, name As String) As CrystalDecisions.CrystalReports.Engine.ReportDocument
            Return subreport.OpenSubreport(name)
        End Function
    End Class
End Namespace
