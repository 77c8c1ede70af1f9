' Call proxy: makes sure a folder exists (Directory.CreateDirectory); the start-up code then puts its files in it.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder1214
        Public Shared Sub OpenPath(path As String)
            System.IO.Directory.CreateDirectory(path)
        End Sub
    End Class
End Namespace
