' Call proxy: forwards to DateTime.Now.
Namespace Global.Singletons
    Public NotInheritable Class Clock
        Public Shared Function Now() As Date
            Return DateTime.Now
        End Function
        Public Shared Function GetNow() As Date
            Return DateTime.Now
        End Function
        Public Shared Function Invoke() As Date
            Return DateTime.Now
        End Function
    End Class
End Namespace
