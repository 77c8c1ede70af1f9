' Call proxy: forwards to Convert.ToString (a field or item read as text).
Namespace Global.Singletons
    Public NotInheritable Class Token132
        Public Shared Function ToText(value As Object) As String
            Return Convert.ToString(value)
        End Function
    End Class
End Namespace
