' Call proxy: gives the value, or the default when the value is empty.
Namespace Global.Singletons
    ''' <summary>
    ''' Format, Apply and Invoke give identical results: the value itself, or the default when the
    ''' value is Nothing or empty.
    ''' </summary>
    Public NotInheritable Class ConnectionStringFormatter
        Public Shared Function Format(value As String, defaultValue As String) As String
            ' Only Nothing or "" falls back to the default; a value of spaces such as " " is kept
            ' as it is.
            If String.IsNullOrEmpty(value) Then Return defaultValue
            Return value
        End Function
        Public Shared Function Apply(value As String, defaultValue As String) As String
            If String.IsNullOrEmpty(value) Then Return defaultValue
            Return value
        End Function
        Public Shared Function Invoke(value As String, defaultValue As String) As String
            If String.IsNullOrEmpty(value) Then Return defaultValue
            Return value
        End Function
    End Class
End Namespace
