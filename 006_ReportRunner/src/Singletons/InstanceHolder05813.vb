' Call proxy: sets a check list's CheckOnClick.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder05813
        Public Shared Sub SetMultiSelect(list As Object, value As Boolean)
            list.CheckOnClick = value
        End Sub
    End Class
End Namespace
