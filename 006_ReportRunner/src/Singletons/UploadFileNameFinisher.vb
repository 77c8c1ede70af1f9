' Call proxy: the last step of an FTP / SharePoint output file name (ReportRunner.OutputFileNames.vb) after cleanFileName; which change
' the flag asks for can't be told from the callers, so the name is given back as it is.
Namespace Global.Singletons
    Friend NotInheritable Class UploadFileNameFinisher
        Public Shared Function Apply(fileName As String, flag As Boolean) As String
            Return fileName
        End Function
    End Class
End Namespace
