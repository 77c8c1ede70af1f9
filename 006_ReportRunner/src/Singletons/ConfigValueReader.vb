' Call proxy: the batch's SmartHTML title row setting (jnINIBatch.jnINICheckForSmartHTMLColumnTitleRow).
Namespace Global.Singletons
    Friend NotInheritable Class ConfigValueReader
        Public Shared Function Invoke() As String
            Return Global.Report_Runner.jnINIBatch.jnINICheckForSmartHTMLColumnTitleRow()
        End Function
    End Class
End Namespace
