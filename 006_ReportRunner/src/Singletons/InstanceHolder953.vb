' Call proxy: forwards to Strings.Replace.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder953
        Public Shared Function Invoke(text As String, find As String, replacement As String) As String
            ' Every occurrence of find is replaced; the comparison is case-sensitive because no
            ' compare mode is passed.
            Return Strings.Replace(text, find, replacement)
        End Function
    End Class
End Namespace
