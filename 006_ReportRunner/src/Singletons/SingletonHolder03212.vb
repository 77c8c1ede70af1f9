' Call proxy: closes a process handle.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder03212
        Public Shared Sub Close(process As Process)
            process.Close()
        End Sub
    End Class
End Namespace
