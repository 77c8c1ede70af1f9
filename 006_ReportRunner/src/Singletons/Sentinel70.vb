' Call proxy: sets the Visible of a control or form.
Namespace Global.Singletons
    Public NotInheritable Class Sentinel70
        Public Shared Sub Apply(control As Object, value As Boolean)
            control.Visible = value
        End Sub
        Public Shared Sub Invoke(control As Object, value As Boolean)
            control.Visible = value
        End Sub
    End Class
End Namespace
