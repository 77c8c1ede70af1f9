' Call proxy: forwards to Process.Start(file, arguments).
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder00213
        Public Shared Function Start(fileName As String, arguments As String) As Process
            Return Process.Start(fileName, arguments)
        End Function
        Public Shared Function Send(fileName As String, arguments As String) As Process
            Return Process.Start(fileName, arguments)
        End Function
    End Class
End Namespace
