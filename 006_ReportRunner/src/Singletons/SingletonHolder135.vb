' Call proxy: forwards to Version.Minor.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder135
        Public Shared Function GetValue(value As Version) As Integer
            Return value.Minor
        End Function
        Public Shared Function Invoke(value As Version) As Integer
            Return value.Minor
        End Function
    End Class
End Namespace
