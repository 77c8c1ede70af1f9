' Call proxy: ends the program (Application.Exit), after the exit code has been set.
Namespace Global.Singletons
    Friend NotInheritable Class ApplicationExiter
        Public Shared Sub ExitApplication(message As String)
            Application.Exit()
        End Sub
    End Class
End Namespace
