' Call proxy: reads a form's WindowState (0 normal, 1 minimized, 2 maximized).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder07411
        Public Shared Function Invoke(form As Form) As Integer
            Return CInt(form.WindowState)
        End Function
    End Class
End Namespace
