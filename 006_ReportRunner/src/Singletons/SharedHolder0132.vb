' Call proxy: sets a process's PriorityClass.
Namespace Global.Singletons
    Public NotInheritable Class SharedHolder0132
        Public Shared Sub Apply(process As Process, priority As ProcessPriorityClass)
            process.PriorityClass = priority
        End Sub
    End Class
End Namespace
