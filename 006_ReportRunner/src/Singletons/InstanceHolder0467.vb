' Call proxy: formats a date with the given format (Date.ToString(format)).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder0467
        Public Shared Function Format(value As Date, dateFormat As String) As String
            Return value.ToString(dateFormat)
        End Function
        Public Shared Function FormatDate(value As Date, dateFormat As String) As String
            Return value.ToString(dateFormat)
        End Function
    End Class
End Namespace
