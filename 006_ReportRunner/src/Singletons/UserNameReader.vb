' Call proxy: the user's name (User.Name).
Namespace Global.Singletons
    Friend NotInheritable Class UserNameReader
        Public Shared Function GetName(user As Microsoft.VisualBasic.ApplicationServices.User) As String
            Return user.Name
        End Function
    End Class
End Namespace
