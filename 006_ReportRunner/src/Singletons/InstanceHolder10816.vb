' Call proxy: forwards to TimeSpan.Minutes.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder10816
        Public Shared Function GetMinutes(span As TimeSpan) As Integer
            Return span.Minutes
        End Function
    End Class
End Namespace
