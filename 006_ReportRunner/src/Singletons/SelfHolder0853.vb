' Call proxy: forwards to Control.Text.
Namespace Global.Singletons
    Friend NotInheritable Class SelfHolder0853
        Public Shared Function GetText(control As Control) As String
            Return control.Text
        End Function
    End Class
End Namespace
