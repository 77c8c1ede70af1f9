' Call proxy: forwards to ReportObjects.Count.
Namespace Global.Singletons
    Friend NotInheritable Class SelfHolder1162
        Public Shared Function Count(objects As CrystalDecisions.CrystalReports.Engine.ReportObjects) As Integer
            Return objects.Count
        End Function
    End Class
End Namespace
