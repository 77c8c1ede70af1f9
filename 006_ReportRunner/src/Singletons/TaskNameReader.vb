' Call proxy: forwards to Task.Name.
Namespace Global.Singletons
    Friend NotInheritable Class TaskNameReader
        ''' <summary>
        ''' A Nothing task throws NullReferenceException; the name comes back untrimmed and
        ''' unchanged.
        ''' </summary>
        Public Shared Function GetInfo(task As Microsoft.Win32.TaskScheduler.Task) As String
            Return task.Name
        End Function
    End Class
End Namespace
