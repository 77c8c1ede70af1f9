' Call proxy: forwards to String.Concat of an array of parts.
Namespace Global.Singletons
    ''' <summary>
    ''' All six methods return the same thing, String.Concat over the parts in order, so any of them
    ''' may stand in for another.
    ''' </summary>
    Public NotInheritable Class PartsJoiner
        Public Shared Function Join(ParamArray parts As Object()) As String
            ' Each part is turned to text by its ToString and a Nothing part adds no text:
            ' Join("Run ", 3, Nothing, ".rpt") gives "Run 3.rpt".
            Return String.Concat(parts)
        End Function
        Public Shared Function Concat(ParamArray parts As Object()) As String
            Return String.Concat(parts)
        End Function
        Public Shared Function Invoke(ParamArray parts As Object()) As String
            Return String.Concat(parts)
        End Function
        Public Shared Function Combine(ParamArray parts As Object()) As String
            Return String.Concat(parts)
        End Function
        Public Shared Function ConcatAll(ParamArray parts As Object()) As String
            Return String.Concat(parts)
        End Function
        Public Shared Function Execute(ParamArray parts As Object()) As String
            Return String.Concat(parts)
        End Function
    End Class
End Namespace
