' Call proxy: forwards to SubreportObject.SubreportName.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder03715
        Public Shared Function GetSubreportName(subreport As CrystalDecisions.CrystalReports.Engine.SubreportObject) As String
            Return subreport.SubreportName
        End Function
    End Class
End Namespace
