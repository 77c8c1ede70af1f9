' Call proxy: a process's exit code.
Namespace Global.Singletons
    Friend NotInheritable Class Token004
        Public Shared Function GetExitCode(process As Process) As Integer
            Return process.ExitCode
        End Function
    End Class
End Namespace
