' Call proxy: forwards to the project's question box, jnFunctions.jnMsgBoxYesorNoQuestion.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder1328
        Public Shared Function Ask(message As String) As MsgBoxResult
            Return Global.Report_Runner.jnFunctions.jnMsgBoxYesorNoQuestion(message)
        End Function
        Public Shared Function Show(message As String) As MsgBoxResult
            Return Global.Report_Runner.jnFunctions.jnMsgBoxYesorNoQuestion(message)
        End Function
        Public Shared Function Run(message As String) As MsgBoxResult
            Return Global.Report_Runner.jnFunctions.jnMsgBoxYesorNoQuestion(message)
        End Function
    End Class
End Namespace
