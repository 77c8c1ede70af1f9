' Call proxy: makes the log folder that the debug log is written to (jnGlobals.gAppLogFileFolder); True when it is there.
Namespace Global.Singletons
    Friend NotInheritable Class LogFolderCreator
        Public Shared Function Invoke() As Boolean
            Try
                System.IO.Directory.CreateDirectory(Global.Report_Runner.My.MyProject.Application.gAppLogFileFolder)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class
End Namespace
