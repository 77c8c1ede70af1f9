' Call proxy: whether the batch is a parameter burst: its first job names a parameter burst field (ReportRunner.strParameterBurstField is set from it).
Namespace Global.Singletons
    Friend NotInheritable Class ParameterBurstCheck
        Public Shared Function Evaluate(table As DataTable, row As DataRow) As Boolean
            Return Global.Report_Runner.ReportRunner.strParameterBurstField <> "" AndAlso Global.Report_Runner.ReportRunner.strParameterBurstValues <> ""
        End Function
        Public Shared Function Check(table As DataTable, row As DataRow) As Boolean
            Return Evaluate(table, row)
        End Function
    End Class
End Namespace
