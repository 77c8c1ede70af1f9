' Call proxy: forwards to Environment.UserName.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder0734
        Public Shared Function GetValue() As String
            Return Environment.UserName
        End Function
        Public Shared Function Execute() As String
            Return Environment.UserName
        End Function
    End Class
End Namespace
