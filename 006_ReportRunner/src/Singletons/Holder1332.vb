' Call proxy: joins strings (the & operator).
Namespace Global.Singletons
    Public NotInheritable Class Holder1332
        Public Shared Function BuildPath(ParamArray parts As String()) As String
            Return String.Concat(parts)
        End Function
    End Class
End Namespace
