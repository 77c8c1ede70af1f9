' Call proxy: the SQL to run after a bad run (the batch setting RUN_SQL_POST_BATCH_IF_BAD).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder1185
        Public Shared Function GetPath() As String
            Return Global.Report_Runner.jnINICheckForPostBatchIfBADRunSQLPostBatch()
        End Function
        Public Shared Function GetMessage() As String
            Return Global.Report_Runner.jnINICheckForPostBatchIfBADRunSQLPostBatch()
        End Function
    End Class
End Namespace
