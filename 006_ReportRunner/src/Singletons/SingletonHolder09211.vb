' Call proxy: sets a control's Enabled.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder09211
        Public Shared Sub SetState(control As Object, value As Boolean)
            control.Enabled = value
        End Sub
    End Class
End Namespace
