' Call proxy: whether a stored setting is YES.
Namespace Global.Singletons
    Friend NotInheritable Class Holder1482
        Public Shared Function Evaluate(value As String) As Boolean
            Return UCase(Trim(value)) = "YES"
        End Function
    End Class
End Namespace
