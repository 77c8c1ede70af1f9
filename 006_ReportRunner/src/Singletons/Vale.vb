' Call proxy: sets a control's Enabled.
Namespace Global.Singletons
    Friend NotInheritable Class Vale
        Public Shared Sub SetEnabled(control As Object, value As Boolean)
            control.Enabled = value
        End Sub
    End Class
End Namespace
