' Call proxy: creates the Task Scheduler service (New TaskService).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder0285
        Public Shared Function CreateService() As Microsoft.Win32.TaskScheduler.TaskService
            Return New Microsoft.Win32.TaskScheduler.TaskService()
        End Function
    End Class
End Namespace
