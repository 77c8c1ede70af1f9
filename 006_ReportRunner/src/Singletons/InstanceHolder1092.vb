' Call proxy: sets a control's Enabled.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder1092
        Public Shared Sub Apply(control As Object, value As Boolean)
            control.Enabled = value
        End Sub
        Public Shared Sub SetEnabled(control As Object, value As Boolean)
            control.Enabled = value
        End Sub
    End Class
End Namespace
