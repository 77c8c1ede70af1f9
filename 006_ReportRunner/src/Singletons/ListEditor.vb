' Call proxy: forwards to ArrayList.RemoveAt.
Namespace Global.Singletons
    Friend NotInheritable Class ListEditor
        Public Shared Sub RemoveAt(list As ArrayList, index As Integer)
            list.RemoveAt(index)
        End Sub
    End Class
End Namespace
