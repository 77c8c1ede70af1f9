' Call proxy: a section by its index.
Namespace Global.Singletons
    Friend NotInheritable Class SelfHolder0143
        Public Shared Function GetItem(sections As CrystalDecisions.CrystalReports.Engine.Sections, index As Integer) As CrystalDecisions.CrystalReports.Engine.Section
            Return sections(index)
        End Function
    End Class
End Namespace
