' Call proxy: the number of tables of a report.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder10516
        Public Shared Function GetCount(tables As CrystalDecisions.CrystalReports.Engine.Tables) As Integer
            Return tables.Count
        End Function
    End Class
End Namespace
