' Call proxy: ends the program (the End statement).
Namespace Global.Singletons
    Public NotInheritable Class SelfHolder1103
        Public Shared Sub Invoke()
            End
        End Sub
        Public Shared Sub Execute()
            End
        End Sub
    End Class
End Namespace
