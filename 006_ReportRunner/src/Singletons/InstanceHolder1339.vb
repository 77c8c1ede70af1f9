' Call proxy: forwards to TimeSpan.Seconds.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder1339
        Public Shared Function GetSeconds(span As TimeSpan) As Integer
            Return span.Seconds
        End Function
    End Class
End Namespace
