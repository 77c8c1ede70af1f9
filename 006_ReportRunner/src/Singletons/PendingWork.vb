' Call proxy: lets the window process its pending events (Application.DoEvents).
Namespace Global.Singletons
    Friend NotInheritable Class PendingWork
        Public Shared Sub Flush()
            Application.DoEvents()
        End Sub
    End Class
End Namespace
