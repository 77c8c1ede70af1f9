' Call proxy: forwards to Process.GetCurrentProcess.
Namespace Global.Singletons
    Public NotInheritable Class TrailSlot
        Public Shared Function Invoke() As Process
            Return Process.GetCurrentProcess()
        End Function
    End Class
End Namespace
