' Call proxy: writes a line to the cross-reference log (ReportRunner.jnJNRR_XREF_FileUpdate).
Namespace Global.Singletons
    Friend NotInheritable Class SentinelNether
        Public Shared Function Write(line As String) As Boolean
            Return Global.Report_Runner.ReportRunner.jnJNRR_XREF_FileUpdate(line)
        End Function
    End Class
End Namespace
