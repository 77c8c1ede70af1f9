' Call proxy: forwards to Guid.NewGuid.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder02719
        Public Shared Function NewId() As Guid
            Return Guid.NewGuid()
        End Function
        Public Shared Function NewIdentifier() As Guid
            Return Guid.NewGuid()
        End Function
        Public Shared Function NewGuid() As Guid
            Return Guid.NewGuid()
        End Function
        Public Shared Function GetValue() As Guid
            Return Guid.NewGuid()
        End Function
    End Class
End Namespace
