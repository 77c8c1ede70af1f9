' Call proxy: forwards to Task.GetRunTimes.
Namespace Global.Singletons
    Friend NotInheritable Class LogSink
        Public Shared Function GetRunTimes(task As Microsoft.Win32.TaskScheduler.Task, start As Date, [end] As Date, count As UInteger) As Date()
            Return task.GetRunTimes(start, [end], count)
        End Function
    End Class
End Namespace
