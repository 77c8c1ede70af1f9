' Call proxy: forwards to ReportDocument.Close.
Namespace Global.Singletons
    Public NotInheritable Class Holder1143
        Public Shared Sub Close(report As Object)
            report.Close()
        End Sub
        Public Shared Sub Execute(report As Object)
            report.Close()
        End Sub
    End Class
End Namespace
