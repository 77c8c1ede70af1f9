' Call proxy: reads a form's Width.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder099
        Public Shared Function Invoke(form As Form) As Integer
            Return form.Width
        End Function
    End Class
End Namespace
