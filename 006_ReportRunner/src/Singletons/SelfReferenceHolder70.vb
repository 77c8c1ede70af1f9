' Call proxy: forwards to the project's log line writer, ReportRunner.jnJNRRLogFileUpdate.
Namespace Global.Singletons
    Public NotInheritable Class SelfReferenceHolder70
        Public Shared Function Log(message As String) As Boolean
            Return Global.Report_Runner.ReportRunner.jnJNRRLogFileUpdate(message)
        End Function
    End Class
End Namespace
