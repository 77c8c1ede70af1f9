Namespace ReportRunner_Sharepoint_Utility
' The lock as RunnerSettings takes it (Wait_In_MS): the name made from _MutexName, then jnGetLock's wait of
' _WaitTimeInSeconds. With no name there is no mutex to name, and jnGetLock grants the lock at once.
Partial Public Class jnClassMutex

    Friend Function Wait_In_MS() As Boolean
        If _MutexName.Trim() <> "" Then jnSetFullMutexName()
        Return jnGetLock()
    End Function

End Class
End Namespace
