' Call proxy: adds the files of a folder that match a pattern to a list (Directory.GetFiles).
Namespace Global.Singletons
    Public NotInheritable Class SelfHolder0514
        Public Shared Sub FindFiles(folder As String, pattern As String, list As ArrayList)
            list.AddRange(System.IO.Directory.GetFiles(folder, pattern))
        End Sub
    End Class
End Namespace
