' Call proxy: joins strings (the & operator).
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder13914
        Public Shared Function AppendMessage(ParamArray parts As String()) As String
            Return String.Concat(parts)
        End Function
    End Class
End Namespace
