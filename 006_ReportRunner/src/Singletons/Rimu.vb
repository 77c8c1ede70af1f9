' Call proxy: forwards to Task.LastTaskResult.
Namespace Global.Singletons
    Friend NotInheritable Class Rimu
        Public Shared Function GetResult(task As Microsoft.Win32.TaskScheduler.Task) As Integer
            Return task.LastTaskResult
        End Function
    End Class
End Namespace
