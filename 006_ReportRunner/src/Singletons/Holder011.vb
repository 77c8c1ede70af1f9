' Call proxy: closes a form (Close).
Namespace Global.Singletons
    Public NotInheritable Class Holder011
        Public Shared Sub Apply(form As Form)
            form.Close()
        End Sub
    End Class
End Namespace
