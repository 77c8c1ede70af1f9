' Call proxy: reads a form's Height.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder12010
        Public Shared Function GetHeight(form As Form) As Integer
            Return form.Height
        End Function
    End Class
End Namespace
