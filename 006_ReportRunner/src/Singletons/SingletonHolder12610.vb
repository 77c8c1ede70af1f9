' Call proxy: forwards to the project's warning question box, jnFunctions.jnMsgBoxYesOrNoWarningExclamation.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder12610
        Public Shared Function Ask(message As String) As MsgBoxResult
            Return Global.Report_Runner.jnFunctions.jnMsgBoxYesOrNoWarningExclamation(message)
        End Function
    End Class
End Namespace
