' Call proxy: releases the e-mail (Chilkat.Email.Dispose).
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder0977
        Public Shared Sub Invoke(mail As Chilkat.Email)
            mail.Dispose()
        End Sub
    End Class
End Namespace
