' Call proxy: forwards to Task.Definition.
Namespace Global.Singletons
    Friend NotInheritable Class TaskDefinitionReader
        ''' <summary>
        ''' Its result feeds TaskActionArgumentsReader.GetValue, which scans the definition's
        ''' actions for the first ExecAction.
        ''' </summary>
        Public Shared Function GetValue(task As Microsoft.Win32.TaskScheduler.Task) As Microsoft.Win32.TaskScheduler.TaskDefinition
            Return task.Definition
        End Function
    End Class
End Namespace
