' Call proxy: a report object by its index.
Namespace Global.Singletons
    Friend NotInheritable Class Token012
        Public Shared Function GetItem(objects As CrystalDecisions.CrystalReports.Engine.ReportObjects, index As Integer) As CrystalDecisions.CrystalReports.Engine.ReportObject
            Return objects(index)
        End Function
    End Class
End Namespace
