' Call proxy: tells whether a Graph mail has the field.
Namespace Global.Singletons
    Public NotInheritable Class Marker0452
        Public Shared Function ContainsKey(mail As System.Collections.Generic.Dictionary(Of String, Object), key As String) As Boolean
            Return mail.ContainsKey(key)
        End Function
    End Class
End Namespace
