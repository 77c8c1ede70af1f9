' Call proxy: forwards to Clear.
Namespace Global.Singletons
    Public NotInheritable Class SentinelHolder101
        Public Shared Sub ClearList(list As IList)
            list.Clear()
        End Sub
    End Class
End Namespace
