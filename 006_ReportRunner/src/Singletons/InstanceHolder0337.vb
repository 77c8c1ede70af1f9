' Call proxy: gives this machine's licensing id (My.Application.gMachineIDUnencrypted).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder0337
        Public Shared Function Invoke() As String
            Return Global.Report_Runner.My.Application.gMachineIDUnencrypted
        End Function
    End Class
End Namespace
