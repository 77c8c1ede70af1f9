' Call proxy: forwards to Sections.Count.
Namespace Global.Singletons
    Friend NotInheritable Class SelfHolder1173
        Public Shared Function Count(sections As CrystalDecisions.CrystalReports.Engine.Sections) As Integer
            Return sections.Count
        End Function
    End Class
End Namespace
