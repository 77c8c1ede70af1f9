' Call proxy: the lines of a text file as a list (the news file); throws when the file can't be read.
Namespace Global.Singletons
    Public NotInheritable Class SelfHolder0024
        Public Shared Function Load(fileName As String) As ArrayList
            Return New ArrayList(System.IO.File.ReadAllLines(fileName))
        End Function
    End Class
End Namespace
