' Call proxy: sets a control's Enabled.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder0154
        Public Shared Sub Invoke(control As Control, value As Boolean)
            control.Enabled = value
        End Sub
    End Class
End Namespace
