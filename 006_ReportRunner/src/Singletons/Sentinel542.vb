' Call proxy: forwards to Control.Text.
Namespace Global.Singletons
    Friend NotInheritable Class Sentinel542
        Public Shared Sub SetText(control As Control, value As String)
            control.Text = value
        End Sub
    End Class
End Namespace
