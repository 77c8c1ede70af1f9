' Call proxy: forwards to TimeSpan.FromDays.
Namespace Global.Singletons
    Friend NotInheritable Class Token088
        Public Shared Function FromValue(days As Integer) As TimeSpan
            Return TimeSpan.FromDays(days)
        End Function
    End Class
End Namespace
