' Call proxy: empties a list.
Namespace Global.Singletons
    Friend NotInheritable Class SentinelHolder075
        Public Shared Sub Release(list As ArrayList)
            list.Clear()
        End Sub
    End Class
End Namespace
