' Call proxy: sets a form's Enabled.
Namespace Global.Singletons
    Public NotInheritable Class Sentinel146
        Public Shared Sub Invoke(control As Object, value As Boolean)
            control.Enabled = value
        End Sub
        Public Shared Sub SetEnabled(control As Object, value As Boolean)
            control.Enabled = value
        End Sub
        Public Shared Sub SetVisible(control As Object, value As Boolean)
            control.Enabled = value
        End Sub
        Public Shared Sub Run(control As Object, value As Boolean)
            control.Enabled = value
        End Sub
    End Class
End Namespace
