' Call proxy: whether queued mail must go out after this job (ReportRunner.jnrrCheckToSeeIfMailNeedsToBeSent).
Namespace Global.Singletons
    Friend NotInheritable Class StaticHolder0342
        Public Shared Function Check(table As DataTable, index As Integer, endOfBatch As Boolean) As Boolean
            Return Global.Report_Runner.ReportRunner.jnrrCheckToSeeIfMailNeedsToBeSent(table, index, endOfBatch)
        End Function
    End Class
End Namespace
