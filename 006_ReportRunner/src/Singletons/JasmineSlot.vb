' Call proxy: forwards to Date.ToShortDateString.
Namespace Global.Singletons
    Public NotInheritable Class JasmineSlot
        Public Shared Function Invoke(value As Date) As String
            ' Only the date part, in the current culture's short date pattern.
            Return value.ToShortDateString()
        End Function
    End Class
End Namespace
