' Call proxy: sets a form's Text (its caption).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder02311
        Public Shared Sub Invoke(form As Object, value As String)
            form.Text = value
        End Sub
        Public Shared Sub SetValue(form As Object, value As String)
            form.Text = value
        End Sub
        Public Shared Sub Register(form As Object, value As String)
            form.Text = value
        End Sub
    End Class
End Namespace
