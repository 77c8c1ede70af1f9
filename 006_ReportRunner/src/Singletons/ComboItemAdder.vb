' Call proxy: forwards to Items.Add.
Namespace Global.Singletons
    Public NotInheritable Class ComboItemAdder
        Public Shared Sub Add(items As Object, item As Object)
            items.Add(item)
        End Sub
        Public Shared Sub Invoke(items As Object, item As Object)
            items.Add(item)
        End Sub
    End Class
End Namespace
