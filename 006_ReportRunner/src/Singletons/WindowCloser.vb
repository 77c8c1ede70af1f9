' Call proxy: closes a form (Form.Close).
Namespace Global.Singletons
    Public NotInheritable Class WindowCloser
        Public Shared Sub CloseForm(form As Form)
            form.Close()
        End Sub
    End Class
End Namespace
