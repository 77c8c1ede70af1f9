' Call proxy: forwards to IList.Clear.
Namespace Global.Singletons
    Friend NotInheritable Class ListClearer
        Public Shared Sub Clear(items As IList)
            items.Clear()
        End Sub
    End Class
End Namespace
