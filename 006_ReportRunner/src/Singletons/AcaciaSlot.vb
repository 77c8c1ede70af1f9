' Call proxy: reads a count from a query's text value.
Namespace Global.Singletons
    Public NotInheritable Class AcaciaSlot
        Public Shared Function Invoke(value As String) As Long
            Return CLng(Val(value))
        End Function
    End Class
End Namespace
