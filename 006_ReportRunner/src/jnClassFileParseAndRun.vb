Imports System.IO

''' <summary>
''' The file rules' check (the rules the file rule list writes to XMLEventsFileRules.xml): for each active rule whose
''' watched file is there, its batch goes into the event server's input queue, then the watched file is moved,
''' deleted or renamed as the rule says and the rule's last run is written back.
''' </summary>
Public Class jnClassFileParseAndRun

    Friend _LastStatus As Boolean = True
    Friend _LastMessage As String = ""
    Friend _EventsConfigurationXMLFile As String = Path.Combine(My.Application.gAppSettingsFolder, "XMLEventsFileRules.xml")
    Friend _EventServerInputQueue As String = My.Application.gEventServerInputQueue

    Friend Sub CheckEvents()
        Dim dtRules As DataTable = frmEventsListFiles.jnFileRuleParamsLayout(frmEventsListFiles.jnFileExistsReadXML(_EventsConfigurationXMLFile), "EventListenerRules")
        Dim bChanged As Boolean = False
        For Each drowRule As DataRow In dtRules.Rows
            Dim strWatched As String = Trim(Convert.ToString(drowRule("WatchThisFileName")))
            If Not jnIsTrue(drowRule("ActiveInactiveStatus")) OrElse strWatched = "" OrElse Not File.Exists(strWatched) Then Continue For

            jnLog("File rule " & Convert.ToString(drowRule("Rulename")) & ": " & strWatched & " is there")
            If Not jnQueueBatch(Trim(Convert.ToString(drowRule("RunThisBatch")))) Then Continue For

            Try
                If Convert.ToString(drowRule("FlagMoveFile")) = "1" Then
                    Dim strTarget As String = Path.Combine(Trim(Convert.ToString(drowRule("MoveToThisDirectory"))), Path.GetFileName(strWatched))
                    If File.Exists(strTarget) Then File.Delete(strTarget)
                    File.Move(strWatched, strTarget)
                ElseIf Convert.ToString(drowRule("DeleteFileYesNo")) = "1" Then
                    File.Delete(strWatched)
                ElseIf Convert.ToString(drowRule("RenameFileYesNo")) = "1" Then
                    File.Move(strWatched, strWatched & "." & Now.ToString("yyyyMMddHHmmss"))
                End If
            Catch ex As Exception
                _LastStatus = False
                _LastMessage = "The file " & strWatched & " could not be moved, deleted or renamed: " & ex.Message
                jnLog(_LastMessage)
            End Try

            drowRule("DateLastRun") = Now.ToShortDateString & " " & Now.ToLongTimeString
            bChanged = True
        Next

        If bChanged Then
            Using objWriter As New Xml.XmlTextWriter(_EventsConfigurationXMLFile, System.Text.Encoding.UTF8)
                objWriter.Formatting = Xml.Formatting.Indented
                objWriter.WriteStartDocument(True)
                dtRules.WriteXml(objWriter)
            End Using
        End If
    End Sub

    ''' <summary>Copies the batch file into the input queue under a name of its own; False (with the reason in
    ''' _LastMessage) when that fails.</summary>
    Friend Function jnQueueBatch(ByVal strBatch As String) As Boolean
        Try
            Dim strQueued As String = Path.Combine(_EventServerInputQueue, Guid.NewGuid().ToString() & "_" & Path.GetFileName(strBatch))
            File.Copy(strBatch, strQueued)
            jnLog("Batch " & strBatch & " queued as " & strQueued)
            Return True
        Catch ex As Exception
            _LastStatus = False
            _LastMessage = "The batch " & strBatch & " could not be put into the input queue " & _EventServerInputQueue & ": " & ex.Message
            jnLog(_LastMessage)
            Return False
        End Try
    End Function

    Private Shared Function jnIsTrue(ByVal objValue As Object) As Boolean
        Dim blnValue As Boolean
        Return Boolean.TryParse(Trim(Convert.ToString(objValue)), blnValue) AndAlso blnValue
    End Function

End Class

''' <summary>The event server's pass over the rules, run by the folder-queue batch runner before it takes the batches
''' in its folder: each kind of rule is checked only while its event licence flag is set, and puts the batches of its
''' events into that folder.</summary>
Friend Module jnEventRules

    Friend Sub jnCheckEventRules(ByVal strInputQueue As String)
        If gMailEventsAuthorized Then
            jnCheckEventRule("mail", Sub()
                                         Dim objMailRules As New jnClassMailParseAndRun With {._EventServerInputQueue = strInputQueue}
                                         objMailRules.CheckEvents()
                                     End Sub)
        End If
        If gFileEventsAuthorized Then
            jnCheckEventRule("file", Sub()
                                         Dim objFileRules As New jnClassFileParseAndRun With {._EventServerInputQueue = strInputQueue}
                                         objFileRules.CheckEvents()
                                     End Sub)
        End If
        If gSQLEventsAuthorized Then
            jnCheckEventRule("SQL", Sub()
                                        Dim objSQLRules As New jnClassSQLParseAndRun With {._EventServerInputQueue = strInputQueue}
                                        objSQLRules.CheckRules()
                                        objSQLRules.CheckEvents()
                                    End Sub)
        End If
    End Sub

    ''' <summary>A failing check is logged and does not stop the runner or the other checks.</summary>
    Private Sub jnCheckEventRule(ByVal strKind As String, ByVal actCheck As Action)
        Try
            actCheck()
        Catch ex As Exception
            jnLog("The " & strKind & " rules could not be checked: " & ex.Message)
        End Try
    End Sub

End Module
