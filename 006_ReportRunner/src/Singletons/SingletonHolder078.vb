' Call proxy: writes an exception to the project's log (ReportRunner.jnJNRRLogFileUpdate).
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder078
        Public Shared Sub LogException(ex As Exception)
            Global.Report_Runner.ReportRunner.jnJNRRLogFileUpdate(ex.ToString())
        End Sub
    End Class
End Namespace
