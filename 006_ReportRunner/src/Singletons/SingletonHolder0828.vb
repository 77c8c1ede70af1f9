' Call proxy: the text of who holds a lock that could not be taken (jnClassMutex.strLockMessage).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder0828
        Public Shared Function GetFailureText(mutex As Global.Report_Runner.ReportRunner_Sharepoint_Utility.jnClassMutex) As String
            Return mutex.strLockMessage
        End Function
    End Class
End Namespace
