' Call proxy: a value as text (Convert.ToString).
Namespace Global.Singletons
    Friend NotInheritable Class ValueToText
        Public Shared Function GetValue(value As Object) As String
            Return Convert.ToString(value)
        End Function
    End Class
End Namespace
