' Call proxy: forwards to CStr of a number.
Namespace Global.Singletons
    Public NotInheritable Class HollowGlyph
        Public Shared Function Invoke(value As Object) As String
            Return CStr(value)
        End Function
        Public Shared Function Execute(value As Object) As String
            Return CStr(value)
        End Function
        Public Shared Function Pad(value As Object) As String
            Return CStr(value)
        End Function
    End Class
End Namespace
