' Call proxy: forwards to CStr of a number.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder0122
        Public Shared Function Format(value As Integer) As String
            Return CStr(value)
        End Function
        Public Shared Function ToText(value As Integer) As String
            Return CStr(value)
        End Function
        Public Shared Function Invoke(value As Integer) As String
            Return CStr(value)
        End Function
        Public Shared Function FormatIndex(value As Integer) As String
            Return CStr(value)
        End Function
        Public Shared Function Run(value As Integer) As String
            Return CStr(value)
        End Function
        Public Shared Function IntToString(value As Integer) As String
            Return CStr(value)
        End Function
        Public Shared Function Execute(value As Integer) As String
            Return CStr(value)
        End Function
        Public Shared Function FormatResult(value As Integer) As String
            Return CStr(value)
        End Function
    End Class
End Namespace
