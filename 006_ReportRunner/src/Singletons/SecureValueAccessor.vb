' Call proxy: forwards to Strings.Replace.
Namespace ComponentRegistry
    Public NotInheritable Class SecureValueAccessor
        Public Shared Function Replace(text As String, find As String, replacement As String) As String
            Return Strings.Replace(text, find, replacement)
        End Function
    End Class
End Namespace
