' Call proxy: forwards to Form.Opacity.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder0632
        Public Shared Sub SetOpacity(form As Form, value As Double)
            form.Opacity = value
        End Sub
    End Class
End Namespace
