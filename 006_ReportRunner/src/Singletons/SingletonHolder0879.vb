' Call proxy: forwards to Date.TimeOfDay.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder0879
        Public Shared Function GetTime(value As Date) As TimeSpan
            Return value.TimeOfDay
        End Function
    End Class
End Namespace
