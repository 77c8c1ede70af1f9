' Call proxy: forwards to ReportObject.Kind.
Namespace Global.Singletons
    Friend NotInheritable Class Sentinel078
        Public Shared Function GetKind(reportObject As CrystalDecisions.CrystalReports.Engine.ReportObject) As CrystalDecisions.Shared.ReportObjectKind
            Return reportObject.Kind
        End Function
    End Class
End Namespace
