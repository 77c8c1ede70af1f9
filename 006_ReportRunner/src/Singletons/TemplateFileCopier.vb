' Call proxy: copies a batch template to the mail's work file (File.Copy); False when the copy fails.
Namespace Global.Singletons
    Public NotInheritable Class TemplateFileCopier
        Public Shared Function Run(source As String, target As String) As Boolean
            Try
                System.IO.File.Copy(source, target, True)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
        Public Shared Function Copy(source As String, target As String) As Boolean
            Return Run(source, target)
        End Function
    End Class
End Namespace
