' Call proxy: forwards to the project's jnFunctions.jnDeleteFileName.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder0428
        Public Shared Function DeleteFile(path As String) As Boolean
            Return Global.Report_Runner.jnFunctions.jnDeleteFileName(path)
        End Function
        Public Shared Function Delete(path As String) As Boolean
            Return Global.Report_Runner.jnFunctions.jnDeleteFileName(path)
        End Function
        Public Shared Function Check(path As String) As Boolean
            Return Global.Report_Runner.jnFunctions.jnDeleteFileName(path)
        End Function
        Public Shared Function Invoke(path As String) As Boolean
            Return Global.Report_Runner.jnFunctions.jnDeleteFileName(path)
        End Function
    End Class
End Namespace
