' Call proxy: forwards to Strings.Right.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder13213
        Public Shared Function Extract(value As String, length As Integer) As String
            Return Strings.Right(value, length)
        End Function
        Public Shared Function Invoke(value As String, length As Integer) As String
            Return Strings.Right(value, length)
        End Function
    End Class
End Namespace
