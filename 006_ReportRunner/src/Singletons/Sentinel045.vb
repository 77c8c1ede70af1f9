' Call proxy: forwards to Sort.
Namespace Global.Singletons
    Public NotInheritable Class Sentinel045
        Public Shared Sub Apply(list As Object)
            list.Sort()
        End Sub
    End Class
End Namespace
