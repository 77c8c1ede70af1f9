' Call proxy: forwards to the project's encryption of a value with a salt, jnFunctions.jnEncryptIt.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder09412
        Public Shared Function Invoke(value As String, salt As String) As String
            Return Global.Report_Runner.jnFunctions.jnEncryptIt(value, salt)
        End Function
    End Class
End Namespace
