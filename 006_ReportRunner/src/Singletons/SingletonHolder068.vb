' Call proxy: forwards to Section.ReportObjects.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder068
        Public Shared Function GetObjects(section As CrystalDecisions.CrystalReports.Engine.Section) As CrystalDecisions.CrystalReports.Engine.ReportObjects
            Return section.ReportObjects
        End Function
    End Class
End Namespace
