' Call proxy: forwards to Directory.CreateDirectory.
Namespace Global.Singletons
    Public NotInheritable Class StretchMarker
        Public Shared Sub Prepare(path As String)
            System.IO.Directory.CreateDirectory(path)
        End Sub
        Public Shared Sub Apply(path As String)
            System.IO.Directory.CreateDirectory(path)
        End Sub
    End Class
End Namespace
