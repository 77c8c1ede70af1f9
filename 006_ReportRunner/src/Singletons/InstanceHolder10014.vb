' Call proxy: reads a report's FileName.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder10014
        Public Shared Function GetReportData(report As Object) As String
            Return report.FileName
        End Function
    End Class
End Namespace
