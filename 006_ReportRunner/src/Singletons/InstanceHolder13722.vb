' Call proxy: forwards to Version.Major.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder13722
        Public Shared Function GetValue(value As Version) As Integer
            Return value.Major
        End Function
        Public Shared Function Invoke(value As Version) As Integer
            Return value.Major
        End Function
    End Class
End Namespace
