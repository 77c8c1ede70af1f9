' Call proxy: forwards to Strings.LCase (the DSN list it is matched against is kept in lower case).
Namespace Global.Singletons
    Public NotInheritable Class Marker0202
        Public Shared Function GetTypeName(value As String) As String
            Return Strings.LCase(value)
        End Function
        Public Shared Function GetTypeByName(value As String) As String
            Return Strings.LCase(value)
        End Function
    End Class
End Namespace
