' Call proxy: forwards to Dispose.
Namespace Global.Singletons
    Public NotInheritable Class Marker030
        Public Shared Sub DisposeList(item As IDisposable)
            item.Dispose()
        End Sub
    End Class
End Namespace
