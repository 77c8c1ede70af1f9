' Call proxy: whether the batch file name is a file-queue name that needs a confirmation: one in the program's temporary folder.
Namespace Global.Singletons
    Friend NotInheritable Class TempBatchFileCheck
        Public Shared Function IsMatch(fileName As String) As Boolean
            Dim temp As String = Global.Report_Runner.My.MyProject.Application.gTempFolderUnique
            Return temp <> "" AndAlso Convert.ToString(fileName).StartsWith(temp, StringComparison.OrdinalIgnoreCase)
        End Function
    End Class
End Namespace
