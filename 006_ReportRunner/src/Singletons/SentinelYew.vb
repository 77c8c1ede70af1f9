' Call proxy: reads a form's Top.
Namespace Global.Singletons
    Friend NotInheritable Class SentinelYew
        Public Shared Function Invoke(form As Form) As Integer
            Return form.Top
        End Function
    End Class
End Namespace
