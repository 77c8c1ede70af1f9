' Call proxy: forwards to IList.Add (returns the new item's index).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder1337
        Public Shared Function Invoke(list As IList, item As Object) As Integer
            Return list.Add(item)
        End Function
        Public Shared Function Add(list As IList, item As Object) As Integer
            Return list.Add(item)
        End Function
        Public Shared Function AddToList(list As IList, item As Object) As Integer
            Return list.Add(item)
        End Function
        Public Shared Function Append(list As IList, item As Object) As Integer
            Return list.Add(item)
        End Function
        Public Shared Function AddItem(list As IList, item As Object) As Integer
            Return list.Add(item)
        End Function
    End Class
End Namespace
