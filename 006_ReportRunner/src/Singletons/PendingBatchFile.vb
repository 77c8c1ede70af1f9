' Call proxy: the batch file still waiting in the program's input queue (a file of the temporary folder named as the batch), "" with none.
Namespace Global.Singletons
    Friend NotInheritable Class PendingBatchFile
        Public Shared Function GetPending() As String
            Dim temp As String = Global.Report_Runner.My.MyProject.Application.gTempFolderUnique
            Dim name As String = System.IO.Path.GetFileName(Global.Report_Runner.My.MyProject.Application.gCurrentXMLFileName)
            If temp = "" OrElse name = "" Then Return ""
            Dim pending As String = System.IO.Path.Combine(temp, name)
            If System.IO.File.Exists(pending) Then Return pending
            Return ""
        End Function
    End Class
End Namespace
