' Call proxy: redraws a form (Refresh).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder0379
        Public Shared Sub Invoke(form As Form)
            form.Refresh()
        End Sub
    End Class
End Namespace
