' Call proxy: ends the program with an exit code (Environment.Exit).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder10911
        Public Shared Sub SetExitCode(exitCode As Integer)
            Environment.Exit(exitCode)
        End Sub
        Public Shared Sub SetCode(exitCode As Integer)
            Environment.Exit(exitCode)
        End Sub
        Public Shared Sub Quit(exitCode As Integer)
            Environment.Exit(exitCode)
        End Sub
        Public Shared Sub Run(exitCode As Integer)
            Environment.Exit(exitCode)
        End Sub
    End Class
End Namespace
