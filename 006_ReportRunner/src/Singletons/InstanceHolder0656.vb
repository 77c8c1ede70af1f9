' Call proxy: counts the parts of a delimited string (Strings.Split).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder0656
        Public Shared Function Invoke(text As String, delimiter As String) As Integer
            Return Strings.Split(text, delimiter).Length
        End Function
        Public Shared Function CountParts(text As String, delimiter As String) As Integer
            Return Strings.Split(text, delimiter).Length
        End Function
    End Class
End Namespace
