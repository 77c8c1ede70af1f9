' Call proxy: forwards to InStr(text, find).
Namespace Global.Singletons
    Friend NotInheritable Class Holder0372
        Public Shared Function Find(text As String, value As String) As Integer
            Return InStr(text, value)
        End Function
    End Class
End Namespace
