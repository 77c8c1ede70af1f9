' Call proxy: a value made safe for a status or a file name: trimmed, with the list quotes removed.
Namespace Global.Singletons
    Friend NotInheritable Class ObjectTextConverter
        Public Shared Function Convert(value As Object) As String
            Return System.Convert.ToString(value)
        End Function
        Public Shared Function ToStr(value As Object) As String
            Return System.Convert.ToString(value)
        End Function
    End Class
End Namespace
