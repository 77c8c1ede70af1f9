' Call proxy: shows a form (Show).
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder0297
        Public Shared Sub ShowProgress(form As Form)
            form.Show()
        End Sub
        Public Shared Sub Begin(form As Form)
            form.Show()
        End Sub
        Public Shared Sub Invoke(form As Form)
            form.Show()
        End Sub
        Public Shared Sub Refresh(form As Form)
            form.Show()
        End Sub
        Public Shared Sub Show(form As Form)
            form.Show()
        End Sub
        Public Shared Sub Run(form As Form)
            form.Show()
        End Sub
        Public Shared Sub Apply(form As Form)
            form.Show()
        End Sub
    End Class
End Namespace
