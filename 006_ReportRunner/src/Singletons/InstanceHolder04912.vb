' Call proxy: forwards to the project's file mover (jnFunctions.jnMoveFile).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder04912
        Public Shared Function MoveFile(source As String, target As String, overwrite As Boolean) As Boolean
            Return Global.Report_Runner.jnFunctions.jnMoveFile(source, target, overwrite)
        End Function
    End Class
End Namespace
