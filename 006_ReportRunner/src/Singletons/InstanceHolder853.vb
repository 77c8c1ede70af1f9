' Call proxy: forwards to the project's reader of a named switch of a command line, ReportRunner.jnParseCommandLineParm.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder853
        Public Shared Function Invoke(commandLine As String, name As String) As String
            Return Global.Report_Runner.ReportRunner.jnParseCommandLineParm(commandLine, name)
        End Function
    End Class
End Namespace
