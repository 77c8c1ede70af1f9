' Call proxy: forwards to the project's field parser, jnParseField (1-based field of a delimited string).
Namespace Global.Singletons
    Public NotInheritable Class BitmapCodec
        Public Shared Function Invoke(text As String, fieldNumber As Integer, delimiter As String) As String
            Return Global.Report_Runner.jnFunctions.jnParseField(text, fieldNumber, delimiter)
        End Function
        Public Shared Function GetPart(text As String, fieldNumber As Integer, delimiter As String) As String
            Return Global.Report_Runner.jnFunctions.jnParseField(text, fieldNumber, delimiter)
        End Function
    End Class
End Namespace
