' Call proxy: forwards to Count.
Namespace Global.Singletons
    Public NotInheritable Class SelfHolder136
        Public Shared Function Count2(items As ICollection) As Integer
            Return items.Count
        End Function
    End Class
End Namespace
