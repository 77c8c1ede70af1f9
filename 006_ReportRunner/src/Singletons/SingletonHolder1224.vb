' Call proxy: forwards to Date.ToShortTimeString.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder1224
        Public Shared Function FormatTime(value As Date) As String
            Return value.ToShortTimeString()
        End Function
    End Class
End Namespace
