' Call proxy: forwards to Task.LastRunTime.
Namespace Global.Singletons
    Friend NotInheritable Class SentinelHolder106
        Public Shared Function GetDate(task As Microsoft.Win32.TaskScheduler.Task) As Date
            Return task.LastRunTime
        End Function
    End Class
End Namespace
