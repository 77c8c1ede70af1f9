' Call proxy: the position of a text in another (InStr; 0 when absent).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder0355
        Public Shared Function Execute(text As String, find As String) As Integer
            Return Strings.InStr(text, find)
        End Function
    End Class
End Namespace
