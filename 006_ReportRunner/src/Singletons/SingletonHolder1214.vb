' Call proxy: opens a file or folder in the shell (Process.Start).
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder1214
        Public Shared Sub OpenPath(path As String)
            Process.Start(path)
        End Sub
    End Class
End Namespace
