' Call proxy: forwards to GC.Collect.
Namespace Global.Singletons
    Public NotInheritable Class SentinelHolder001
        Public Shared Sub Invoke()
            GC.Collect()
        End Sub
    End Class
End Namespace
