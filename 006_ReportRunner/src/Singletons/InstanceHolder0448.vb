' Call proxy: waits for a process to end.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder0448
        Public Shared Sub Wait(process As Process)
            process.WaitForExit()
        End Sub
    End Class
End Namespace
