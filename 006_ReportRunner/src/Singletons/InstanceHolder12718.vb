' Call proxy: starts a program.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder12718
        Public Shared Function Start(fileName As String) As Process
            Return Process.Start(fileName)
        End Function
    End Class
End Namespace
