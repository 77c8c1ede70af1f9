' Call proxy: forwards to Strings.Left.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder01320
        Public Shared Function Invoke(value As String, length As Integer) As String
            Return Strings.Left(value, length)
        End Function
        Public Shared Function Run(value As String, length As Integer) As String
            Return Strings.Left(value, length)
        End Function
        Public Shared Function GetPart(value As String, length As Integer) As String
            Return Strings.Left(value, length)
        End Function
        Public Shared Function TakeLeft(value As String, length As Integer) As String
            Return Strings.Left(value, length)
        End Function
        Public Shared Function Substring(value As String, length As Integer) As String
            Return Strings.Left(value, length)
        End Function
        Public Shared Function Combine(value As String, length As Integer) As String
            Return Strings.Left(value, length)
        End Function
        Public Shared Function Extract(value As String, length As Integer) As String
            Return Strings.Left(value, length)
        End Function
        Public Shared Function Resolve(value As String, length As Integer) As String
            Return Strings.Left(value, length)
        End Function
        Public Shared Function Slice(value As String, length As Integer) As String
            Return Strings.Left(value, length)
        End Function
    End Class
End Namespace
