' The rest of jnClassAmazonS3: the message box its steps report through (clsMsgBox.Show).
Partial Public Class jnClassAmazonS3

    Private NotInheritable Class clsMsgBox
        ''' <summary>Shows the step's message (and logs it).</summary>
        Friend Shared Sub Show(strMessage As String)
            jnLog("jnClassAmazonS3: " & strMessage)
            MsgBox(strMessage, MsgBoxStyle.Information)
        End Sub
    End Class

End Class
