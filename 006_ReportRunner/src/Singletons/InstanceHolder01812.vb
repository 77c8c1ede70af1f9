' Call proxy: creates a new ArrayList.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder01812
        Public Shared Function Create() As ArrayList
            Return New ArrayList()
        End Function
    End Class
End Namespace
