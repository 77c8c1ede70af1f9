' Call proxy: forwards to Control.Focus.
Namespace Global.Singletons
    Friend NotInheritable Class SentinelHolder074
        Public Shared Function Focus(control As Control) As Boolean
            Return control.Focus()
        End Function
    End Class
End Namespace
