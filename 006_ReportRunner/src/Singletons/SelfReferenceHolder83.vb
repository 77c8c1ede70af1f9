' Call proxy: forwards to DateTime.Now.
Namespace Global.Singletons
    Friend NotInheritable Class SelfReferenceHolder83
        Public Shared Function Now() As Date
            Return DateTime.Now
        End Function
        Public Shared Function GetNow() As Date
            Return DateTime.Now
        End Function
        Public Shared Function GetCurrent() As Date
            Return DateTime.Now
        End Function
    End Class
End Namespace
