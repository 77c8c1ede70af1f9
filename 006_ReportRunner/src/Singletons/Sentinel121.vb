' Call proxy: forwards to Strings.Len.
Namespace Global.Singletons
    Public NotInheritable Class Sentinel121
        Public Shared Function GetLength(value As String) As Integer
            Return Strings.Len(value)
        End Function
        Public Shared Function Length(value As String) As Integer
            Return Strings.Len(value)
        End Function
        Public Shared Function Invoke(value As String) As Integer
            Return Strings.Len(value)
        End Function
        Public Shared Function Measure(value As String) As Integer
            Return Strings.Len(value)
        End Function
        Public Shared Function ToNumber(value As String) As Integer
            Return Strings.Len(value)
        End Function
    End Class
End Namespace
