' Call proxy: forwards to TimeSpan.Subtract.
Namespace Global.Singletons
    Friend NotInheritable Class NetworkContext
        Public Shared Function Subtract(first As TimeSpan, second As TimeSpan) As TimeSpan
            Return first.Subtract(second)
        End Function
    End Class
End Namespace
