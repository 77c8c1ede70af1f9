' Call proxy: whether a file exists, and runs a file with its program (Process.Start), True when it started.
Namespace Global.Singletons
    Friend NotInheritable Class FileLauncher
        Public Shared Function Run(fileName As String) As Boolean
            Try
                Return System.Diagnostics.Process.Start(fileName) IsNot Nothing OrElse True
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class
End Namespace
