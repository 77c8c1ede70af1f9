' Call proxy: forwards to TaskService.NewTask.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder11315
        Public Shared Function NewTask(service As Microsoft.Win32.TaskScheduler.TaskService) As Microsoft.Win32.TaskScheduler.TaskDefinition
            Return service.NewTask()
        End Function
    End Class
End Namespace
