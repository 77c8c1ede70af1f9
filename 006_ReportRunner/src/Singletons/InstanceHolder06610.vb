' Call proxy: a value as it is (the property value read for the log).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder06610
        Public Shared Function GetValue(value As Object) As Object
            Return value
        End Function
    End Class
End Namespace
