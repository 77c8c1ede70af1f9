' Call proxy: the operating system's version text, logged with the debug settings.
Namespace Global.Singletons
    Friend NotInheritable Class OsVersionText
        Public Shared Function Invoke() As String
            Return Environment.OSVersion.VersionString
        End Function
    End Class
End Namespace
