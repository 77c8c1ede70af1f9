' Call proxy: redraws the viewer window (Form.Refresh).
Namespace Global.Singletons
    Friend NotInheritable Class SelfHolder0482
        Public Shared Sub Refresh(form As Form)
            form.Refresh()
        End Sub
    End Class
End Namespace
