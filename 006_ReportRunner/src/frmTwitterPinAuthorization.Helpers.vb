' The helpers frmTwitterPinAuthorization.vb calls: the saved access tokens, the event log line and the help topic.
Partial Class frmTwitterPinAuthorization

    ''' <summary>Saves a setting of the program for every server it runs on (the program's settings).</summary>
    Private Sub jnMultiServerSaveParameter(strSection As String, strKey As String, strValue As String)
        SaveSetting("Report Runner", strSection, strKey, strValue)
    End Sub

    Private Sub jnEventsAdd(strMessage As String)
        jnLog(strMessage)
    End Sub

    ''' <summary>Opens the help topic's file (topic.pdf or topic.htm beside the program) when it is there.</summary>
    Private NotInheritable Class jnHelp
        Friend Shared Sub HelpShow(strTopic As String, bModal As Boolean)
            For Each strExtension As String In {".pdf", ".htm"}
                Dim strFile As String = IO.Path.Combine(Application.StartupPath, strTopic & strExtension)
                If IO.File.Exists(strFile) Then
                    Process.Start(strFile)
                    Return
                End If
            Next
            jnLog("Help topic not found: " & strTopic)
        End Sub
    End Class

End Class
