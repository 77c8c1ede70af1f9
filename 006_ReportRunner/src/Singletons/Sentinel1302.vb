' Call proxy: redraws a form (Refresh).
Namespace Global.Singletons
    Public NotInheritable Class Sentinel1302
        Public Shared Sub Apply(form As Form)
            form.Refresh()
        End Sub
    End Class
End Namespace
