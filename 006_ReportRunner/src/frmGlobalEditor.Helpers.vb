' The global parameter editor's members its code and its opener (frmGlobalParameters.vb) call: the seven option
' controls the opener shows or hides per kind of parameter, and the message, question, test and link helpers of the
' editor.
Partial Class frmGlobalEditor

    Friend WithEvents OptionControl1 As New Panel()
    Friend WithEvents OptionControl2 As New Panel()
    Friend WithEvents OptionControl3 As New Panel()
    Friend WithEvents OptionControl4 As New Panel()
    Friend WithEvents OptionControl5 As New Panel()
    Friend WithEvents OptionControl6 As New Panel()
    Friend WithEvents OptionControl7 As New Panel()

    ''' <summary>Tells the user the editor's state.</summary>
    Private Sub fspStatusPublic(ByVal strMessage As String)
        MsgBox(strMessage, MsgBoxStyle.Information, Me.Text)
    End Sub

    ''' <summary>Asks a yes/no question; gives the answer.</summary>
    Private Function uftDialog(ByVal strQuestion As String) As Integer
        Return MsgBox(strQuestion, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text)
    End Function

    Private Function fbitMsgBox(ByVal strQuestion As String) As Integer
        Return uftDialog(strQuestion)
    End Function

    ''' <summary>The value of an expression: no script engine runs here, so the expression as written.</summary>
    Private Function fisTest(ByVal strExpression As String) As String
        Return strExpression
    End Function

    ''' <summary>The expression without the value type written in front of it.</summary>
    Private Function fisRemoveValueType(ByVal strValueType As String, ByVal strExpression As String, ByVal strMacroName As String) As String
        If strValueType <> "" AndAlso strExpression.StartsWith(strValueType, StringComparison.OrdinalIgnoreCase) Then Return strExpression.Substring(strValueType.Length).Trim()
        Return strExpression
    End Function

    Private Sub fspOpenURL(ByVal strURL As String, ByVal bWait As Boolean)
        jnGlobalFramework.StartProcess(strURL, bWait)
    End Sub

End Class
