' Call proxy: forwards to File.Exists.
Namespace Global.Singletons
    Public NotInheritable Class FileExistenceChecker2
        Public Shared Function Invoke(path As String) As Boolean
            ' Gives False, not an error, for a missing file, empty path or no access.
            Return System.IO.File.Exists(path)
        End Function
    End Class
End Namespace
