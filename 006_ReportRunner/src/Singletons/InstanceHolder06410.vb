' Call proxy: joins strings (the & operator).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder06410
        Public Shared Function Build(ParamArray parts As String()) As String
            Return String.Concat(parts)
        End Function
    End Class
End Namespace
