' The message box the scheduler window calls as jnFunctions.MsgBox (frmScheduler.TaskCalendar.vb): the Visual Basic one.
Partial Module jnFunctions
    Friend Function MsgBox(ByVal Prompt As Object, Optional ByVal Buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByVal Title As Object = Nothing) As MsgBoxResult
        Return Interaction.MsgBox(Prompt, Buttons, Title)
    End Function
End Module
