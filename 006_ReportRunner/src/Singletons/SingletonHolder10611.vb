' Call proxy: forwards to the project's information box, jnFunctions.jnMsgBoxOKInformation.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder10611
        Public Shared Sub ShowMessage(message As String)
            Global.Report_Runner.jnFunctions.jnMsgBoxOKInformation(message)
        End Sub
        Public Shared Sub Invoke(message As String)
            Global.Report_Runner.jnFunctions.jnMsgBoxOKInformation(message)
        End Sub
    End Class
End Namespace
