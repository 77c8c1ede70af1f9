' Call proxy: forwards to DateTime.Now.
Namespace Global.Singletons
    Public NotInheritable Class Clock
        Public Shared Function Invoke() As Date
            Return DateTime.Now
        End Function
    End Class
End Namespace
