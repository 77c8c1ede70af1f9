' Call proxy: forwards to the project's warning box, jnFunctions.jnMsgBoxOKWarningExclamation.
Namespace Global.Singletons
    Public NotInheritable Class OsierHolder
        Public Shared Sub CopyFile(message As String)
            Global.Report_Runner.jnFunctions.jnMsgBoxOKWarningExclamation(message)
        End Sub
    End Class
End Namespace
