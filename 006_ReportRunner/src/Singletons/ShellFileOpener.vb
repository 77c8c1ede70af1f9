' Call proxy: opens a file in the shell (Process.Start); the flag asks to wait for it to close.
Namespace Global.Singletons
    Public NotInheritable Class ShellFileOpener
        Public Shared Sub OpenFile(path As String, waitForExit As Boolean)
            Dim started As Process = Process.Start(path)
            If waitForExit AndAlso started IsNot Nothing Then started.WaitForExit()
        End Sub
    End Class
End Namespace
