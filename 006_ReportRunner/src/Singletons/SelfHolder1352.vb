' Call proxy: forwards to Strings.Replace.
Namespace Global.Singletons
    Public NotInheritable Class SelfHolder1352
        Public Shared Function Format(text As String, find As String, replacement As String) As String
            ' Every match is replaced, matched case-sensitively under the default binary compare.
            Return Strings.Replace(text, find, replacement)
        End Function
    End Class
End Namespace
