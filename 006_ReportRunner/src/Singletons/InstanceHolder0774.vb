' Call proxy: reads a form's Left.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder0774
        Public Shared Function Invoke(form As Form) As Integer
            Return form.Left
        End Function
    End Class
End Namespace
