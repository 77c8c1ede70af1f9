' Call proxy: gives a field of a Graph mail.
Namespace Global.Singletons
    Public NotInheritable Class DictionaryAccessor
        Public Shared Function GetItem(mail As System.Collections.Generic.Dictionary(Of String, Object), key As String) As Object
            Return mail(key)
        End Function
    End Class
End Namespace
