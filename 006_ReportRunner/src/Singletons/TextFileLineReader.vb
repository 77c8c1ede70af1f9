' Call proxy: reads the lines of a text file into a list (the template file the send-a-mail window loads).
Namespace Global.Singletons
    Friend NotInheritable Class TextFileLineReader
        Public Shared Sub ReadLines(path As String, list As ArrayList)
            list.AddRange(System.IO.File.ReadAllLines(path))
        End Sub
    End Class
End Namespace
