' Call proxy: whether the logon messages name the ODBC administrator of a 64-bit system (a 64-bit process).
Namespace Global.Singletons
    Friend NotInheritable Class Marker0862
        Public Shared Function IsEnabled() As Boolean
            Return Environment.Is64BitProcess
        End Function
    End Class
End Namespace
