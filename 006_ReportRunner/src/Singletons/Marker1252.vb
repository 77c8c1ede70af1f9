' Call proxy: sets a progress bar's Minimum.
Namespace Global.Singletons
    Public NotInheritable Class Marker1252
        Public Shared Sub Invoke(bar As Object, value As Integer)
            bar.Minimum = value
        End Sub
    End Class
End Namespace
