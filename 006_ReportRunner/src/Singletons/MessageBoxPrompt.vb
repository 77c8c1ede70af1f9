' Call proxy: forwards to MsgBox.
Namespace Global.Singletons
    Friend NotInheritable Class MessageBoxPrompt
        Public Shared Function Invoke(prompt As String, buttons As MsgBoxStyle, title As Object) As MsgBoxResult
            ' Waits until the user closes the box, then returns the button pressed, for example
            ' MsgBoxResult.Yes.
            Return MsgBox(prompt, buttons, title)
        End Function
    End Class
End Namespace
