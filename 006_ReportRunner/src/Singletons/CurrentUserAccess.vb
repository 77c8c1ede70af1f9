' Call proxy: the program's user (My.User), whose name keys the send-a-mail window's address list file.
Namespace Global.Singletons
    Friend NotInheritable Class CurrentUserAccess
        Public Shared Function GetInstance() As Microsoft.VisualBasic.ApplicationServices.User
            Return Global.Report_Runner.My.MyProject.User
        End Function
    End Class
End Namespace
