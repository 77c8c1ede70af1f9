' Call proxy: forwards to Refresh.
Namespace Global.Singletons
    Public NotInheritable Class Sentinel372
        Public Shared Sub Invoke(control As Object)
            control.Refresh()
        End Sub
        Public Shared Sub Refresh(control As Object)
            control.Refresh()
        End Sub
        Public Shared Sub Process(control As Object)
            control.Refresh()
        End Sub
        Public Shared Sub Show(control As Object)
            control.Refresh()
        End Sub
    End Class
End Namespace
