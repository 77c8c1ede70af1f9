' The project's message helpers; they show the text in the project's own message boxes
' (jnMsgBoxOKInformation / jnMsgBoxOKWarningExclamation).
Partial Module jnFunctions

    Friend Sub DisplayMessage(message As String, Optional isError As Boolean = True)
        If isError Then jnMsgBoxOKWarningExclamation(message) Else jnMsgBoxOKInformation(message)
    End Sub

    ''' <summary>Shows the message with OK; gives the button chosen.</summary>
    Friend Function jnMsgBox(message As String, Optional messageNumber As Integer = 0) As MsgBoxResult
        Return MsgBox(message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Information)
    End Function

    ''' <summary>A notification: shown for a moment over the active window, without waiting for a click (the
    ''' scheduler shows one on every selection), and logged.</summary>
    Friend Sub ShowNotification(message As String)
        jnLog(message)
        DevComponents.DotNetBar.ToastNotification.Show(Form.ActiveForm, message, DevComponents.DotNetBar.eToastGlowColor.None)
    End Sub

    Friend Sub ShowError(message As String)
        jnMsgBoxOKWarningExclamation(message)
    End Sub

    ''' <summary>ShowErrorMessage(message) or ShowErrorMessage(title, message).</summary>
    Friend Sub ShowErrorMessage(first As String, Optional second As String = Nothing)
        If second Is Nothing Then
            jnMsgBoxOKWarningExclamation(first)
        Else
            MsgBox(second, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, first)
        End If
    End Sub

    ''' <summary>Shows the given text, or the last error (Err) when there is none.</summary>
    Friend Sub jnShowError(Optional message As String = Nothing)
        If message Is Nothing Then message = Err.Description
        jnMsgBoxOKWarningExclamation(message)
    End Sub

    ''' <summary>Asks with OK and Cancel; True when OK is chosen.</summary>
    Friend Function ShowMessage(message As String, Optional withCancel As Boolean = False) As Boolean
        Return jnMsgBoxOKorCancelQuestion(message) = MsgBoxResult.Ok
    End Function

    Friend Sub jnSendMessage(strMessage As String)
        jnMsgBoxOKInformation(strMessage)
    End Sub

End Module
