' Call proxy: forwards to Control.Text.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder00613
        Public Shared Function GetText(control As Control) As String
            Return control.Text
        End Function
    End Class
End Namespace
