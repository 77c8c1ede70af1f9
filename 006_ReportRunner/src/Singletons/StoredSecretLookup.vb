' Call proxy: gives the stored secret of the given number; the program keeps none outside its hidden tables, so it is empty.
Namespace Global.Singletons
    Public NotInheritable Class StoredSecretLookup
        Public Shared Function GetPassword(id As Integer) As String
            Return ""
        End Function
    End Class
End Namespace
