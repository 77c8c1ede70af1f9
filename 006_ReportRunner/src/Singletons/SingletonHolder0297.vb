' Call proxy: shows a form (Show).
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder0297
        Public Shared Sub Apply(form As Form)
            form.Show()
        End Sub
    End Class
End Namespace
