' Call proxy: hides a form (Hide).
Namespace Global.Singletons
    Public NotInheritable Class Oak
        Public Shared Sub HideProgress(form As Form)
            form.Hide()
        End Sub
        Public Shared Sub Invoke(form As Form)
            form.Hide()
        End Sub
        Public Shared Sub CloseForm(form As Form)
            form.Hide()
        End Sub
        Public Shared Sub Hide(form As Form)
            form.Hide()
        End Sub
        Public Shared Sub Close(form As Form)
            form.Hide()
        End Sub
    End Class
End Namespace
