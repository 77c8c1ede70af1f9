' Call proxy: moves a filled-in batch file into the event server's input queue (File.Move); False when the move fails.
Namespace Global.Singletons
    Public NotInheritable Class QueueFileMover
        Public Shared Function Run(source As String, target As String) As Boolean
            Try
                System.IO.File.Move(source, target)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
        Public Shared Function Move(source As String, target As String) As Boolean
            Return Run(source, target)
        End Function
    End Class
End Namespace
