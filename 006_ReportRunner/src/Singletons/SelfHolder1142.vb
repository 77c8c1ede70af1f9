' Call proxy: the project's information box (jnFunctions.jnMsgBoxOKInformation).
Namespace Global.Singletons
    Friend NotInheritable Class SelfHolder1142
        Public Shared Sub Show(message As String)
            Global.Report_Runner.jnFunctions.jnMsgBoxOKInformation(message)
        End Sub
    End Class
End Namespace
