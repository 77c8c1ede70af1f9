' Call proxy: sets a thread's Priority.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder04911
        Public Shared Sub Apply(thread As System.Threading.Thread, priority As System.Threading.ThreadPriority)
            thread.Priority = priority
        End Sub
    End Class
End Namespace
