' Call proxy: forwards to ArrayList.ToArray as an array of strings.
Namespace Global.Singletons
    Public NotInheritable Class Token075
        Public Shared Function ToArray(list As ArrayList) As String()
            Return CType(list.ToArray(GetType(String)), String())
        End Function
        Public Shared Function ToLines(list As ArrayList) As String()
            Return CType(list.ToArray(GetType(String)), String())
        End Function
        Public Shared Function Invoke(list As ArrayList) As String()
            Return CType(list.ToArray(GetType(String)), String())
        End Function
    End Class
End Namespace
