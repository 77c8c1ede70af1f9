' Call proxy: forwards to CStr of a number.
Namespace Global.Singletons
    Public NotInheritable Class IntegerToText
        Public Shared Function FormatIndex(value As Integer) As String
            Return CStr(value)
        End Function
    End Class
End Namespace
