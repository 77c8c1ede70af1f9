' Reads a mail account over HTTP for one mail rule held in a DataRow. It turns each matching
' message into a filled-in file and drops that file into the event server input queue. The
' HttpClient is authenticated, then given an access token read from a file named in the row, and a
' connection test runs before anything else. Each listed message is filtered by received time
' against _CurrentMailRuleLastRunDateTime and by subject, folder and sender criteria, in an
' all-or-any mode. A copy of a template is then filled field by field through
' InstanceHolder09515.Process. After the loop, the recorded messages are either deleted or marked
' as read. Results go back through _LastStatus, _LastMessage, dtSaveLastDateTime and the returned
' failure flag.
Option Compare Text

Imports System.Net.Http
Imports Singletons

Partial Public Class jnClassMailParseAndRun

    ''' <summary>
    ''' drowEvent supplies every rule setting: the token file, the template path, the match
    ''' criteria, the mode column and the numbered field columns. With bTestConnectionOnly set, the
    ''' method stops after the connection test and only changes the wait label on the mail events
    ''' editor form. The return value is bFailed, and _LastStatus and _LastMessage carry the detail
    ''' to the caller.
    ''' </summary>
    Private Function kkParseMailTokenGraphWay(ByVal drowEvent As DataRow, ByVal bTestConnectionOnly As Boolean) As Boolean

        '** Intent:       Connects to and downloads all emails on the server using modern OAuth

        Dim bFailed As Boolean = IntConstants.GetFlag(57156) <> 0
        ' Holds the conversation id of each message that passed the filters. After the message
        ' loop these ids drive the delete or mark-as-read pass, and the list is cleared in
        ' Finally.
        Dim lstFiles As ArrayList = New ArrayList()
        ' Owned by this method alone and disposed in Finally, so every exit path, including the
        ' early Returns inside the loop, releases it.
        Dim client As HttpClient = New System.Net.Http.HttpClient()
        Try
            'get token and save on client
            BearerTokenAuthenticator.Authenticate(client, StoredSecretLookup.GetPassword(IntConstants.GetIntFactor(57160)))
            ' TryAddWithoutValidation adds the header without the format check that Add performs,
            ' so an unusual value does not throw.
            client.DefaultRequestHeaders.TryAddWithoutValidation(StringResources.GetString(267006), StringResources.GetString(267027))
            Dim bLogHeader As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(267179))
            ' The token file path comes from the event row and is passed through
            ' ConnectionStringFormatter.Format with an empty second argument before the existence
            ' check.
            Dim sTokenFile As String = ConnectionStringFormatter.Format(Convert.ToString(drowEvent(StringResources.GetString(236096))), "")
            ' A missing token file is logged and recorded in _LastStatus and _LastMessage. None of
            ' the message listing, filtering or queueing then takes place.
            If Not IO.File.Exists(sTokenFile) Then
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(267248) & sTokenFile & StringResources.GetString(266411))
                _LastStatus = IntConstants.GetFlag(57168) <> 0
                _LastMessage = StringResources.GetString(267248) & sTokenFile & StringResources.GetString(266411)
                bFailed = IntConstants.GetFlag(57172) <> 0
            Else
                ' An empty or Nothing token sets bFailed only. _LastMessage keeps whatever it held
                ' before, so any detail has to come from LoadAccessTokenFromFile.
                Dim sAccessToken As String = Me.LoadAccessTokenFromFile(sTokenFile)
                If String.IsNullOrEmpty(sAccessToken) Then
                    bFailed = IntConstants.GetFlag(57176) <> 0
                Else
                    ' Clearing removes every default header, including the one added just after
                    ' authentication. The token header and that same header are therefore added
                    ' again in this order, and removing the Clear would leave both old and new
                    ' values on the client.
                    client.DefaultRequestHeaders.Clear()
                    client.DefaultRequestHeaders.TryAddWithoutValidation(StringResources.GetString(267329), StringResources.GetString(267356) & sAccessToken)
                    client.DefaultRequestHeaders.TryAddWithoutValidation(StringResources.GetString(267006), StringResources.GetString(267027))
                    Dim bLogConnect As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(267371))
                    ' TestGraphConnection is the gate for all later requests. A failed test sets
                    ' bFailed and leaves _LastMessage untouched here.
                    If Not Me.TestGraphConnection(client) Then
                        bFailed = IntConstants.GetFlag(57180) <> 0
                    Else
                        _LastStatus = IntConstants.GetFlag(57184) <> 0
                        _LastMessage = ""
                        Dim bLogConnected As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(267452))
                        ' In test mode no messages are listed, so lstFiles stays empty and the
                        ' delete or mark pass never runs.
                        If bTestConnectionOnly Then
                            My.Forms.frmEventsEditorMail.LabelPleaseWait.Visible = IntConstants.GetFlag(57188) <> 0
                        Else
                            Dim bLogSearch As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(262955))
                            ' GetMessages returns one dictionary per message, or Nothing on
                            ' failure. Nothing counts as a failure with no new message, while an
                            ' empty list is logged and given its own status and message text.
                            Dim drows As List(Of Dictionary(Of String, Object)) = GraphMailLister.GetMessages(Me, client)
                            If drows Is Nothing Then
                                bFailed = IntConstants.GetFlag(57192) <> 0
                            ElseIf drows.Count = 0 Then
                                Dim bLogNoMessages As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(263081))
                                _LastStatus = IntConstants.GetFlag(57196) <> 0
                                _LastMessage = StringResources.GetString(263269)
                                bFailed = IntConstants.GetFlag(57200) <> 0
                            Else
                                Dim bLogMessages As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(263381))
                                ' Each pass handles one message. The rule's subject, folder and
                                ' sender criteria are read again from drowEvent on every pass, and
                                ' they give the same values each time.
                                For Each drowServerFolder As Dictionary(Of String, Object) In drows
                                    Dim sMailEvent_MailSubject As String = Trim(Convert.ToString(drowEvent(StringResources.GetString(236215))))
                                    Dim sMailEvent_ServerMailFolder As String = Trim(Convert.ToString(drowEvent(StringResources.GetString(236262))))
                                    Dim sMailEvent_FromAddr As String = Trim(Convert.ToString(drowEvent(StringResources.GetString(236301))))
                                    ' All three match flags are reset from constants for each
                                    ' message, so a match on one message never carries over to the
                                    ' next.
                                    Dim bIsSubjectNonZero As Boolean = IntConstants.GetFlag(57204) <> 0
                                    Dim bIsServerMailFolderNonZero As Boolean = IntConstants.GetFlag(57208) <> 0
                                    Dim bIsFromAddressNonZero As Boolean = IntConstants.GetFlag(57212) <> 0
                                    Dim sFieldValue As String = ""
                                    ' Keys missing from the message dictionary yield an empty
                                    ' string rather than an exception. An empty conversation id is
                                    ' still recorded in lstFiles if the message passes the
                                    ' filters.
                                    Dim sMailConvoId As String = If(drowServerFolder.ContainsKey(StringResources.GetString(163338)), Convert.ToString(drowServerFolder(StringResources.GetString(163338))), "")
                                    Dim sMailSendersAddress As String = If(drowServerFolder.ContainsKey(StringResources.GetString(267545)), Convert.ToString(drowServerFolder(StringResources.GetString(267545))), "")
                                    ' Subject, received time and folder path come from helper
                                    ' readers that take Me along with the message dictionary.
                                    Dim sMailSubjectToken As String = GraphMailSubjectReader.Read(Me, drowServerFolder)
                                    Dim dateMailReceivedDateTime As DateTime = GraphMailReceivedTime.GetDate(Me, drowServerFolder)
                                    Dim sMailFolderPath As String = GraphMailFolderReader.GetText(Me, drowServerFolder)

                                    ' Date.Compare returns a negative, zero or positive value, and
                                    ' the result is tested against a constant. Messages that fail
                                    ' this test go to the Else branch, which logs them as too old
                                    ' and skips them.
                                    If Date.Compare(dateMailReceivedDateTime, _CurrentMailRuleLastRunDateTime) > IntConstants.GetFlag(57216) Then
                                        ' Keeps a running maximum in dtSaveLastDateTime over the
                                        ' messages that pass the time test. For example, received
                                        ' times 09:00, 11:30 and 10:15 leave it at 11:30.
                                        If Date.Compare(dateMailReceivedDateTime, dtSaveLastDateTime) > IntConstants.GetFlag(57220) Then
                                            dtSaveLastDateTime = dateMailReceivedDateTime
                                        End If

                                        ' VB array declarations give the upper bound, so declaring
                                        ' GetFlag(n) - 1 makes an array of exactly GetFlag(n)
                                        ' slots. The slots, filled at constant indexes, are joined
                                        ' by PartsJoiner.Concat into one log line; the same
                                        ' pattern builds every log and error message below.
                                        Dim objsTokenAbbrev(IntConstants.GetFlag(57224) - 1) As String
                                        objsTokenAbbrev(IntConstants.GetFlag(57228)) = StringResources.GetString(263456)
                                        objsTokenAbbrev(IntConstants.GetFlag(57232)) = sMailSendersAddress
                                        objsTokenAbbrev(IntConstants.GetFlag(57236)) = StringResources.GetString(267560)
                                        objsTokenAbbrev(IntConstants.GetFlag(57240)) = sMailConvoId
                                        objsTokenAbbrev(IntConstants.GetFlag(57244)) = StringResources.GetString(26850)
                                        Dim bLogTokenAbbrev As Boolean = ReportRunner.jnJNRRLogFileUpdate(PartsJoiner.Concat(objsTokenAbbrev))

                                        ' A non-empty subject criterion is a case-insensitive
                                        ' substring test. InStr returns a 1-based position or 0,
                                        ' so InStr("Weekly Sales Report", "sales",
                                        ' CompareMethod.Text) gives 8 and sets the flag. An empty
                                        ' criterion sets the flag from another constant only when
                                        ' the mode column equals the compared resource string.
                                        If CompilerServices.Operators.CompareString(sMailEvent_MailSubject, "", IntConstants.GetFlag(57248) <> 0) <> 0 Then
                                            If InStr(sMailSubjectToken, sMailEvent_MailSubject, CompareMethod.Text) > 0 Then
                                                bIsSubjectNonZero = IntConstants.GetFlag(57252) <> 0
                                            End If
                                        ElseIf CompilerServices.Operators.CompareString(LCase(Trim(Convert.ToString(drowEvent(StringResources.GetString(236184))))), StringResources.GetString(263514), IntConstants.GetFlag(57256) <> 0) = 0 Then
                                            bIsSubjectNonZero = IntConstants.GetFlag(57260) <> 0
                                        End If

                                        ' Same pattern for the folder criterion, tested against
                                        ' the folder path from GraphMailFolderReader. With an
                                        ' empty criterion, the mode column again decides whether
                                        ' the flag changes.
                                        If CompilerServices.Operators.CompareString(sMailEvent_ServerMailFolder, "", IntConstants.GetFlag(57264) <> 0) <> 0 Then
                                            If InStr(sMailFolderPath, sMailEvent_ServerMailFolder, CompareMethod.Text) > 0 Then
                                                bIsServerMailFolderNonZero = IntConstants.GetFlag(57268) <> 0
                                            End If
                                        ElseIf CompilerServices.Operators.CompareString(LCase(Trim(Convert.ToString(drowEvent(StringResources.GetString(236184))))), StringResources.GetString(263514), IntConstants.GetFlag(57272) <> 0) = 0 Then
                                            bIsServerMailFolderNonZero = IntConstants.GetFlag(57276) <> 0
                                        End If

                                        ' Same pattern for the sender criterion, tested as a
                                        ' substring of the sender address. The criterion may
                                        ' therefore be a full address or just a domain part.
                                        If CompilerServices.Operators.CompareString(sMailEvent_FromAddr, "", IntConstants.GetFlag(57280) <> 0) <> 0 Then
                                            If InStr(sMailSendersAddress, sMailEvent_FromAddr, CompareMethod.Text) > 0 Then
                                                bIsFromAddressNonZero = IntConstants.GetFlag(57284) <> 0
                                            End If
                                        ElseIf CompilerServices.Operators.CompareString(LCase(Trim(Convert.ToString(drowEvent(StringResources.GetString(236184))))), StringResources.GetString(263514), IntConstants.GetFlag(57288) <> 0) = 0 Then
                                            bIsFromAddressNonZero = IntConstants.GetFlag(57292) <> 0
                                        End If

                                        ' The mode column picks how the three flags combine. In
                                        ' the compared mode they are joined with And, otherwise
                                        ' with Or, and a False result logs the message and skips
                                        ' it. Example: subject matched but folder and sender not
                                        ' gives And = False, skipped, and Or = True, kept. VB And
                                        ' and Or on Booleans evaluate both sides.
                                        If CompilerServices.Operators.CompareString(LCase(Trim(Convert.ToString(drowEvent(StringResources.GetString(236184))))), StringResources.GetString(263514), IntConstants.GetFlag(57296) <> 0) = 0 Then
                                            If Not (bIsSubjectNonZero And bIsServerMailFolderNonZero And bIsFromAddressNonZero) Then
                                                Dim objsAllNotMatched(IntConstants.GetFlag(57300) - 1) As String
                                                objsAllNotMatched(IntConstants.GetFlag(57304)) = StringResources.GetString(263553)
                                                objsAllNotMatched(IntConstants.GetFlag(57308)) = sMailSendersAddress
                                                objsAllNotMatched(IntConstants.GetFlag(57312)) = StringResources.GetString(26845)
                                                objsAllNotMatched(IntConstants.GetFlag(57316)) = sMailConvoId
                                                objsAllNotMatched(IntConstants.GetFlag(57320)) = StringResources.GetString(26850)
                                                Dim bLogAllNotMatched As Boolean = ReportRunner.jnJNRRLogFileUpdate(PartsJoiner.Concat(objsAllNotMatched))
                                                Continue For
                                            End If
                                        ElseIf Not (bIsSubjectNonZero Or bIsServerMailFolderNonZero Or bIsFromAddressNonZero) Then
                                            Dim objsAnyNotMatched(IntConstants.GetFlag(57324) - 1) As String
                                            objsAnyNotMatched(IntConstants.GetFlag(57328)) = StringResources.GetString(263711)
                                            objsAnyNotMatched(IntConstants.GetFlag(57332)) = sMailSendersAddress
                                            objsAnyNotMatched(IntConstants.GetFlag(57336)) = StringResources.GetString(26845)
                                            objsAnyNotMatched(IntConstants.GetFlag(57340)) = sMailConvoId
                                            objsAnyNotMatched(IntConstants.GetFlag(57344)) = StringResources.GetString(26850)
                                            Dim bLogAnyNotMatched As Boolean = ReportRunner.jnJNRRLogFileUpdate(PartsJoiner.Concat(objsAnyNotMatched))
                                            Continue For
                                        End If
                                    Else
                                        Dim objsTooOld(IntConstants.GetFlag(57348) - 1) As String
                                        objsTooOld(IntConstants.GetFlag(57352)) = StringResources.GetString(263867)
                                        objsTooOld(IntConstants.GetFlag(57356)) = sMailSendersAddress
                                        objsTooOld(IntConstants.GetFlag(57360)) = StringResources.GetString(26845)
                                        objsTooOld(IntConstants.GetFlag(57364)) = sMailConvoId
                                        objsTooOld(IntConstants.GetFlag(57368)) = StringResources.GetString(26850)
                                        Dim bLogTooOld As Boolean = ReportRunner.jnJNRRLogFileUpdate(PartsJoiner.Concat(objsTooOld))
                                        Continue For
                                    End If

                                    ' Reaching this point means the message passed both the time
                                    ' filter and the criteria.
                                    Dim bLogSeparator As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(8566))
                                    Dim bLogLine As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(263999))
                                    Dim objsLogMatchingToken(IntConstants.GetFlag(57372) - 1) As String
                                    objsLogMatchingToken(IntConstants.GetFlag(57376)) = StringResources.GetString(264271)
                                    objsLogMatchingToken(IntConstants.GetFlag(57380)) = sMailSendersAddress
                                    objsLogMatchingToken(IntConstants.GetFlag(57384)) = StringResources.GetString(26845)
                                    objsLogMatchingToken(IntConstants.GetFlag(57388)) = sMailConvoId
                                    objsLogMatchingToken(IntConstants.GetFlag(57392)) = StringResources.GetString(26850)
                                    Dim bLogMatchingToken As Boolean = ReportRunner.jnJNRRLogFileUpdate(PartsJoiner.Concat(objsLogMatchingToken))
                                    ' The id is recorded before the template is copied or filled.
                                    ' It is later deleted or marked whether or not any field was
                                    ' written, unless an early Return ends the method first.
                                    Dim iFileIndex As Integer = lstFiles.Add(sMailConvoId)
                                    ' And &HFF keeps only the low eight bits of the constant
                                    ' before the non-zero test. A constant of 256, for example,
                                    ' would give False.
                                    Dim bSuccessful As Boolean = (IntConstants.GetFlag(57396) And &HFF) <> 0
                                    Dim sgTempFolderUnique As String = My.Application.gTempFolderUnique
                                    Dim sTempSubFolder As String = StringResources.GetString(6679)
                                    Dim sFullTempFilePath As String
                                    Dim bHasFieldValue As Boolean
                                    ' A fresh GUID per message gives each message its own temp
                                    ' file under the unique temp folder, so files from one run
                                    ' never overwrite each other. The path is folder, subfolder
                                    ' separator, GUID and extension resource joined in order.
                                    Dim guidTempFile As Guid = Guid.NewGuid()
                                    sFullTempFilePath = sgTempFolderUnique & sTempSubFolder & guidTempFile.ToString() & StringResources.GetString(4030)
                                    ' A failed template copy returns at once with status, message
                                    ' and log set. Later messages are not processed, and the
                                    ' delete or mark pass after the loop is skipped.
                                    If Not TemplateFileCopier.Copy(Trim(Convert.ToString(drowEvent(StringResources.GetString(236340)))), sFullTempFilePath) Then
                                        _LastStatus = IntConstants.GetFlag(57400) <> 0
                                        _LastMessage = StringResources.GetString(264320) & Convert.ToString(drowEvent(StringResources.GetString(236340))) & StringResources.GetString(10743) & sFullTempFilePath
                                        Dim bLogArchiveFailed As Boolean = ReportRunner.jnJNRRLogFileUpdate(_LastMessage)
                                        bFailed = IntConstants.GetFlag(57404) <> 0
                                        Return bFailed
                                    End If
                                    Dim bLogArchived As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(264349))
                                    Dim bLogTempFile As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(264479) & sFullTempFilePath)
                                    ' Reset per message. It is reset again for every field, so its
                                    ' value here only matters if the field loop body does not run.
                                    bHasFieldValue = IntConstants.GetFlag(57408) <> 0
                                    ' Walks the numbered field slots. Each slot's columns are
                                    ' named by appending the number to a resource prefix, so slot
                                    ' 3 reads the type column as prefix & "3". The start, end and
                                    ' step all come from constants.
                                    For iField As Integer = IntConstants.GetFlag(57412) To IntConstants.GetFlag(57644) Step IntConstants.GetFlag(57640)
                                        sFieldValue = ""
                                        bHasFieldValue = IntConstants.GetFlag(57416) <> 0
                                        ' The type is trimmed and lower-cased, and the resource
                                        ' names are lower-cased too. Together with Option Compare
                                        ' Text this makes the comparison case-insensitive. A type
                                        ' matching none of the three branches leaves sFieldValue
                                        ' empty and goes to the nothing-to-write branch.
                                        Dim sFieldType As String = LCase(Trim(Convert.ToString(drowEvent(StringResources.GetString(264534) & CStr(iField)))))
                                        If CompilerServices.Operators.CompareString(sFieldType, LCase(StringResources.GetString(240480)), IntConstants.GetFlag(57420) <> 0) = 0 Then
                                            sFieldValue = sMailFolderPath
                                            ' Folder-path source. Up to two jnParseField passes
                                            ' run in order, each controlled by a different
                                            ' numbered column and mode constant. The second pass
                                            ' works on the output of the first, and an empty
                                            ' control column skips its pass.
                                            If CompilerServices.Operators.CompareString(Trim(Convert.ToString(drowEvent(StringResources.GetString(264569) & CStr(iField)))), "", IntConstants.GetFlag(57424) <> 0) <> 0 Then
                                                sFieldValue = Trim(jnFunctions.jnParseField(sFieldValue, IntConstants.GetFlag(57428), Trim(Convert.ToString(drowEvent(StringResources.GetString(264569) & CStr(iField))))))
                                                bHasFieldValue = IntConstants.GetFlag(57432) <> 0
                                            End If
                                            If CompilerServices.Operators.CompareString(Trim(Convert.ToString(drowEvent(StringResources.GetString(264616) & CStr(iField)))), "", IntConstants.GetFlag(57436) <> 0) <> 0 Then
                                                sFieldValue = Trim(jnFunctions.jnParseField(sFieldValue, IntConstants.GetFlag(57440), Trim(Convert.ToString(drowEvent(StringResources.GetString(264616) & CStr(iField))))))
                                                bHasFieldValue = IntConstants.GetFlag(57444) <> 0
                                            End If
                                        ElseIf CompilerServices.Operators.CompareString(sFieldType, LCase(StringResources.GetString(116258)), IntConstants.GetFlag(57448) <> 0) = 0 Then
                                            ' Sender-address source, with the same two optional
                                            ' parse passes as the folder branch.
                                            sFieldValue = sMailSendersAddress
                                            If CompilerServices.Operators.CompareString(Trim(Convert.ToString(drowEvent(StringResources.GetString(264569) & CStr(iField)))), "", IntConstants.GetFlag(57452) <> 0) <> 0 Then
                                                sFieldValue = Trim(jnFunctions.jnParseField(sFieldValue, IntConstants.GetFlag(57456), Trim(Convert.ToString(drowEvent(StringResources.GetString(264569) & CStr(iField))))))
                                                bHasFieldValue = IntConstants.GetFlag(57460) <> 0
                                            End If
                                            If CompilerServices.Operators.CompareString(Trim(Convert.ToString(drowEvent(StringResources.GetString(264616) & CStr(iField)))), "", IntConstants.GetFlag(57464) <> 0) <> 0 Then
                                                sFieldValue = Trim(jnFunctions.jnParseField(sFieldValue, IntConstants.GetFlag(57468), Trim(Convert.ToString(drowEvent(StringResources.GetString(264616) & CStr(iField))))))
                                                bHasFieldValue = IntConstants.GetFlag(57472) <> 0
                                            End If
                                        ElseIf CompilerServices.Operators.CompareString(sFieldType, LCase(StringResources.GetString(240495)), IntConstants.GetFlag(57476) <> 0) = 0 Then
                                            ' Literal source. Here the second control column is
                                            ' the value itself rather than a parse argument.
                                            sFieldValue = Trim(Convert.ToString(drowEvent(StringResources.GetString(264616) & CStr(iField))))
                                            bHasFieldValue = IntConstants.GetFlag(57480) <> 0
                                        End If

                                        ' A field is written only when the value is non-empty and
                                        ' a branch set bHasFieldValue. Without a parse step in the
                                        ' folder and sender branches, the flag keeps its reset
                                        ' constant.
                                        If (CompilerServices.Operators.CompareString(sFieldValue, "", IntConstants.GetFlag(57484) <> 0) <> 0) And bHasFieldValue Then
                                            Dim iAttempt As Integer = IntConstants.GetFlag(57492)
                                            ' Retry loop for one field. The loop runs while
                                            ' iAttempt is below one constant, while the failure
                                            ' exit tests equality with a different constant, so
                                            ' the two limits must be kept consistent.
                                            Do While iAttempt < IntConstants.GetFlag(57576)
                                                Dim objsLogAttempt(IntConstants.GetFlag(57496) - 1) As String
                                                objsLogAttempt(IntConstants.GetFlag(57500)) = StringResources.GetString(264661)
                                                objsLogAttempt(IntConstants.GetFlag(57504)) = Trim(Convert.ToString(drowEvent(StringResources.GetString(264730) & CStr(iField))))
                                                objsLogAttempt(IntConstants.GetFlag(57508)) = StringResources.GetString(264759)
                                                objsLogAttempt(IntConstants.GetFlag(57512)) = Trim(Convert.ToString(drowEvent(StringResources.GetString(264766) & CStr(iField))))
                                                objsLogAttempt(IntConstants.GetFlag(57516)) = StringResources.GetString(264759)
                                                objsLogAttempt(IntConstants.GetFlag(57520)) = sFieldValue
                                                Dim bLogAttempt As Boolean = ReportRunner.jnJNRRLogFileUpdate(PartsJoiner.Concat(objsLogAttempt))
                                                ' Process writes the value into the temp file using
                                                ' the slot's two name columns. On success, if the
                                                ' rule's subject option is set, the subject token is
                                                ' also written under a fixed name. The loop exits
                                                ' only once that second write succeeds too,
                                                ' otherwise another attempt is made.
                                                If InstanceHolder09515.Process(sFullTempFilePath, Trim(Convert.ToString(drowEvent(StringResources.GetString(264730) & CStr(iField)))), Trim(Convert.ToString(drowEvent(StringResources.GetString(264766) & CStr(iField)))), sFieldValue) Then
                                                    bSuccessful = (IntConstants.GetFlag(57524) And &HFF) <> 0
                                                    If CompilerServices.Operators.CompareString(Trim(Convert.ToString(drowEvent(StringResources.GetString(238307)))), StringResources.GetString(4016), IntConstants.GetFlag(57528) <> 0) <> 0 Then
                                                        Exit Do
                                                    End If
                                                    Dim bLogSubjectToken As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(264661) & Trim(Convert.ToString(drowEvent(StringResources.GetString(264730) & CStr(iField)))) & StringResources.GetString(264793) & sMailSubjectToken)
                                                    If InstanceHolder09515.Process(sFullTempFilePath, Trim(Convert.ToString(drowEvent(StringResources.GetString(264730) & CStr(iField)))), StringResources.GetString(212367), sMailSubjectToken) Then
                                                        Exit Do
                                                    End If
                                                End If
                                                ' Runs between attempts with a float constant,
                                                ' before the counter moves on.
                                                AudioContext.Increment(IntConstants.GetFloat(57532))
                                                iAttempt += IntConstants.GetFlag(57536)
                                                ' Reaching the limit without success aborts the
                                                ' whole method. The message names the temp file and
                                                ' value, and the temp file is left where it is.
                                                If iAttempt = IntConstants.GetFlag(57540) Then
                                                    bFailed = IntConstants.GetFlag(57544) <> 0
                                                    _LastStatus = IntConstants.GetFlag(57548) <> 0
                                                    Dim objsFailed(IntConstants.GetFlag(57552) - 1) As String
                                                    objsFailed(IntConstants.GetFlag(57556)) = StringResources.GetString(264836)
                                                    objsFailed(IntConstants.GetFlag(57560)) = sFullTempFilePath
                                                    objsFailed(IntConstants.GetFlag(57564)) = StringResources.GetString(264897)
                                                    objsFailed(IntConstants.GetFlag(57568)) = sFieldValue
                                                    objsFailed(IntConstants.GetFlag(57572)) = StringResources.GetString(26850)
                                                    Me._LastMessage = PartsJoiner.Concat(objsFailed)
                                                    Return bFailed
                                                End If
                                            Loop
                                        Else
                                            ' With nothing to write for this slot, the subject
                                            ' option alone decides the outcome. If set, only the
                                            ' subject token is written, with the same retry and
                                            ' abort rules. If not, the loop is logged and left on
                                            ' its first pass.
                                            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(264940))
                                            Dim iRetry As Integer = IntConstants.GetFlag(57580)
                                            Do While iRetry < IntConstants.GetFlag(57636)
                                                If CompilerServices.Operators.CompareString(Trim(Convert.ToString(drowEvent(StringResources.GetString(238307)))), StringResources.GetString(4016), IntConstants.GetFlag(57584) <> 0) = 0 Then
                                                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(265009))
                                                    Dim bLogSubjectOnly As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(265068) & sMailSubjectToken)
                                                    If InstanceHolder09515.Process(sFullTempFilePath, StringResources.GetString(4016), StringResources.GetString(212367), sMailSubjectToken) Then
                                                        bSuccessful = (IntConstants.GetFlag(57588) And &HFF) <> 0
                                                        Exit Do
                                                    End If
                                                Else
                                                    Dim bLogNothingToWrite As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(265181))
                                                    Exit Do
                                                End If
                                                AudioContext.Increment(IntConstants.GetFloat(57592))
                                                iRetry += IntConstants.GetFlag(57596)
                                                If iRetry = IntConstants.GetFlag(57600) Then
                                                    bFailed = IntConstants.GetFlag(57604) <> 0
                                                    _LastStatus = IntConstants.GetFlag(57608) <> 0
                                                    Dim objsRetryFailed(IntConstants.GetFlag(57612) - 1) As String
                                                    objsRetryFailed(IntConstants.GetFlag(57616)) = StringResources.GetString(264836)
                                                    objsRetryFailed(IntConstants.GetFlag(57620)) = sFullTempFilePath
                                                    objsRetryFailed(IntConstants.GetFlag(57624)) = StringResources.GetString(264897)
                                                    objsRetryFailed(IntConstants.GetFlag(57628)) = sFieldValue
                                                    objsRetryFailed(IntConstants.GetFlag(57632)) = StringResources.GetString(26850)
                                                    Me._LastMessage = PartsJoiner.Concat(objsRetryFailed)
                                                    Return bFailed
                                                End If
                                            Loop
                                        End If
                                    Next

                                    ' bSuccessful is assigned only after some Process call returns
                                    ' True. A message whose fields all failed to write, or were
                                    ' never written, is logged as not queued, and its temp file
                                    ' stays in the temp folder.
                                    If bSuccessful Then
                                        Dim bLogQueued As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(265234) & IO.Path.GetFileName(sFullTempFilePath))
                                        ' The file keeps its GUID name in the queue folder. A
                                        ' failed move returns at once, so later messages and the
                                        ' delete or mark pass are skipped.
                                        If Not QueueFileMover.Move(sFullTempFilePath, _EventServerInputQueue & StringResources.GetString(6679) & IO.Path.GetFileName(sFullTempFilePath)) Then
                                            _LastStatus = IntConstants.GetFlag(57648) <> 0
                                            Dim objsMoveFailed(IntConstants.GetFlag(57652) - 1) As String
                                            objsMoveFailed(IntConstants.GetFlag(57656)) = StringResources.GetString(265309)
                                            objsMoveFailed(IntConstants.GetFlag(57660)) = sFullTempFilePath
                                            objsMoveFailed(IntConstants.GetFlag(57664)) = StringResources.GetString(265376)
                                            objsMoveFailed(IntConstants.GetFlag(57668)) = _EventServerInputQueue
                                            objsMoveFailed(IntConstants.GetFlag(57672)) = StringResources.GetString(26850)
                                            Me._LastMessage = PartsJoiner.Concat(objsMoveFailed)
                                            bFailed = IntConstants.GetFlag(57676) <> 0
                                            Return bFailed
                                        End If
                                        Dim bLogLineQueued As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(263999))
                                        Dim bLogSeparatorQueued As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(8566))
                                    Else
                                        Dim bLogNotQueued As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(265389))
                                        Dim bLogLineNotQueued As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(263999))
                                        Dim bLogSeparatorNotQueued As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(8566))
                                    End If
                                Next 'drowServerFolder

                                ' Runs once after all messages. The rule's delete option chooses
                                ' between deleting each recorded message and marking it as read. A
                                ' failure on one id is only logged: it neither stops the pass nor
                                ' sets bFailed.
                                If CompilerServices.Operators.CompareString(Trim(Convert.ToString(drowEvent(StringResources.GetString(238352)))), StringResources.GetString(4016), IntConstants.GetFlag(57680) <> 0) = 0 Then
                                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(265585))
                                    ' Indexes into the zero-based ArrayList from a constant start
                                    ' up to Count minus a constant. Ids are handled in the order
                                    ' the messages were accepted.
                                    For iFile As Integer = IntConstants.GetFlag(57688) To lstFiles.Count - IntConstants.GetFlag(57684) Step IntConstants.GetFlag(57692)
                                        If Not GraphMailDeleter.Delete(Me, client, Convert.ToString(lstFiles(iFile))) Then
                                            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(267571) & Convert.ToString(lstFiles(iFile)))
                                        Else
                                            Dim bLogProcessed As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(265721) & Convert.ToString(lstFiles(iFile)))
                                        End If
                                    Next
                                    Dim bLogProcessDone As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(265764))
                                Else
                                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(265835))
                                    ' Same loop shape as the delete pass, using MarkMessageAsRead
                                    ' on the same client.
                                    For iFile As Integer = IntConstants.GetFlag(57700) To lstFiles.Count - IntConstants.GetFlag(57696) Step IntConstants.GetFlag(57704)
                                        If Not Me.MarkMessageAsRead(client, Convert.ToString(lstFiles(iFile))) Then
                                            Dim bLogNotMarked As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(267642) & Convert.ToString(lstFiles(iFile)))
                                        Else
                                            Dim bLogMarked As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(267725) & Convert.ToString(lstFiles(iFile)))
                                        End If
                                    Next
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' Logged only on paths that reach the end of the Try, not on early Returns or
            ' exceptions.
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(266283))

        Catch ex As System.Net.Http.HttpRequestException
            ' HttpRequestException is caught before the general handler because it derives from
            ' Exception. In the other order this handler could never run. Both handlers log, set
            ' status and message, and set bFailed instead of rethrowing.
            Dim bLogTokenGraphError As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(267782) & ex.Message)
            _LastStatus = IntConstants.GetFlag(57708) <> 0
            _LastMessage = StringResources.GetString(267782) & ex.Message
            bFailed = IntConstants.GetFlag(57712) <> 0
        Catch ex As Exception
            ' Catches everything else, including errors from the file helpers, the parsers and
            ' Process. Work already done, such as files already moved to the queue, is not undone.
            Dim bLogSearchError As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(267867) & ex.Message)
            _LastStatus = IntConstants.GetFlag(57716) <> 0
            _LastMessage = StringResources.GetString(267867) & ex.Message
            bFailed = IntConstants.GetFlag(57720) <> 0
        Finally
            ' Finally also runs after each early Return inside the loop, so the client is disposed
            ' and the id list cleared on every exit.
            If client IsNot Nothing Then
                client.Dispose()
                client = Nothing
            End If
            If lstFiles IsNot Nothing Then
                lstFiles.Clear()
                lstFiles = Nothing
            End If
        End Try

        ' Reached after normal completion or either catch, and returns whatever failure flag the
        ' path left.
        Return bFailed

    End Function

End Class
