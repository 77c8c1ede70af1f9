' Call proxy: forwards to TaskService.RootFolder.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder05811
        Public Shared Function GetRootFolder(service As Microsoft.Win32.TaskScheduler.TaskService) As Microsoft.Win32.TaskScheduler.TaskFolder
            Return service.RootFolder
        End Function
    End Class
End Namespace
