' Call proxy: forwards to ReportDefinition.Sections.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder07016
        Public Shared Function GetSections(definition As CrystalDecisions.CrystalReports.Engine.ReportDefinition) As CrystalDecisions.CrystalReports.Engine.Sections
            Return definition.Sections
        End Function
    End Class
End Namespace
