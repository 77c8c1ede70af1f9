' Call proxy: the FTP test: uploads a test file (written when missing) to the server's folder; False when that fails.
Namespace Global.Singletons
    Friend NotInheritable Class FtpUploadTest
        Public Shared Function Run(address As String, id As String, password As String, folder As String, localFile As String, mode As String, other As String) As Boolean
            Try
                If Not System.IO.File.Exists(localFile) Then System.IO.File.WriteAllText(localFile, "Report Runner test file " & Now.ToString("s"))
                Global.Report_Runner.ReportRunner.jnDeliverByFTP(localFile, address, folder, id, password)
                Return True
            Catch ex As Exception
                Global.Report_Runner.ReportRunner.jnJNRRLogFileUpdate("FTP test: " & ex.Message)
                Return False
            End Try
        End Function
    End Class
End Namespace
