' Call proxy: forwards to TimeSpan.TotalSeconds.
Namespace Global.Singletons
    Friend NotInheritable Class SentinelIsthmus
        Public Shared Function TotalSeconds(span As TimeSpan) As Double
            Return span.TotalSeconds
        End Function
    End Class
End Namespace
