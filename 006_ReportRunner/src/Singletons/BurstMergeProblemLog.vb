' Call proxy: reports a burst-merge problem in the program's log with the two folders.
Namespace Global.Singletons
    Friend NotInheritable Class BurstMergeProblemLog
        Public Shared Sub Report(inputFolder As String, outputFolder As String, message As String)
            Global.Report_Runner.ReportRunner.jnJNRRLogFileUpdate(message & " (" & inputFolder & " -> " & outputFolder & ")")
        End Sub
    End Class
End Namespace
