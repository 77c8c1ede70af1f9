' Call proxy: forwards to the project's jnFunctions.jnCopyFile.
Namespace Global.Singletons
    Public NotInheritable Class FileCopier
        Public Shared Function Copy(source As String, target As String, overwrite As Boolean) As Boolean
            Return Global.Report_Runner.jnFunctions.jnCopyFile(source, target, overwrite)
        End Function
        Public Shared Function CopyFile(source As String, target As String, overwrite As Boolean) As Boolean
            Return Global.Report_Runner.jnFunctions.jnCopyFile(source, target, overwrite)
        End Function
    End Class
End Namespace
