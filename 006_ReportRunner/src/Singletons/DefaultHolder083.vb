' Call proxy: forwards to MsgBox.
Namespace Global.Singletons
    Friend NotInheritable Class DefaultHolder083
        Public Shared Function Invoke(prompt As String, buttons As MsgBoxStyle, title As Object) As MsgBoxResult
            Return MsgBox(prompt, buttons, title)
        End Function
    End Class
End Namespace
