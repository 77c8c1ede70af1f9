' Call proxy: the arguments of a task's first action (the batch file the task runs), "" when it has no action.
Namespace Global.Singletons
    Friend NotInheritable Class TaskActionArgumentsReader
        Public Shared Function GetValue(definition As Microsoft.Win32.TaskScheduler.TaskDefinition) As String
            For Each action As Object In definition.Actions
                Dim exec As Microsoft.Win32.TaskScheduler.ExecAction = TryCast(action, Microsoft.Win32.TaskScheduler.ExecAction)
                If exec IsNot Nothing Then Return exec.Arguments
            Next
            Return ""
        End Function
    End Class
End Namespace
