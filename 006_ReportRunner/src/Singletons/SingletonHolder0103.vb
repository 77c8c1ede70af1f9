' Call proxy: asks a Yes/No/Cancel question (jnFunctions.jnMsgBoxYesOrNoOrCancelWarningExclamation).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder0103
        Public Shared Function Ask(message As String) As MsgBoxResult
            Return Global.Report_Runner.jnFunctions.jnMsgBoxYesOrNoOrCancelWarningExclamation(message)
        End Function
    End Class
End Namespace
