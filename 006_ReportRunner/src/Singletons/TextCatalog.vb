' Call proxy: reads the lines of a text file into a list; False when the file is missing.
Namespace Global.Singletons
    Public NotInheritable Class TextCatalog
        Public Shared Function Load(fileName As String, list As ArrayList) As Boolean
            If Not System.IO.File.Exists(fileName) Then Return False
            list.AddRange(System.IO.File.ReadAllLines(fileName))
            Return True
        End Function
        Public Shared Function Invoke(fileName As String, list As ArrayList) As Boolean
            If Not System.IO.File.Exists(fileName) Then Return False
            list.AddRange(System.IO.File.ReadAllLines(fileName))
            Return True
        End Function
    End Class
End Namespace
