' Call proxy: the batch setting ReadLastRecordForVariables (jnINI_ReadLastRecordForVariables).
Namespace Global.Singletons
    Friend NotInheritable Class DefaultSentinel
        Public Shared Function GetValue() As Boolean
            Return Global.Report_Runner.jnINI_ReadLastRecordForVariables()
        End Function
    End Class
End Namespace
