' Call proxy: forwards to Convert.ToString.
Namespace Global.Singletons
    Public NotInheritable Class DriftwoodSlot
        Public Shared Function GetLocation(value As Object) As String
            ' Nothing and DBNull both give an empty string, not Nothing.
            Return Convert.ToString(value)
        End Function
    End Class
End Namespace
