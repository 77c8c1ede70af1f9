' Call proxy: the SQL to run after a good run (the batch setting RUN_SQL_POST_BATCH_IF_GOOD).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder0045
        Public Shared Function GetPath() As String
            Return Global.Report_Runner.jnINICheckForPostBatchIfGOODRunSQLPostBatch()
        End Function
        Public Shared Function GetMessage() As String
            Return Global.Report_Runner.jnINICheckForPostBatchIfGOODRunSQLPostBatch()
        End Function
    End Class
End Namespace
