' Call proxy: forwards to TaskFolder.Tasks.
Namespace Global.Singletons
    Friend NotInheritable Class TaskCollectionReader
        Public Shared Function GetTasks(folder As Microsoft.Win32.TaskScheduler.TaskFolder) As IEnumerable
            Return folder.Tasks
        End Function
    End Class
End Namespace
