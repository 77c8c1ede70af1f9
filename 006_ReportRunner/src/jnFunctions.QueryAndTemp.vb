' Runs a single-value SQL query whose connection string and query text are packed into one input
' string, and retries failed attempts up to a configured limit. It also holds small helpers:
' inserting a separator every N characters, getting a temporary file name with retries and a
' fallback, building a timestamp-prefixed random string, and formatting timestamps. Behaviour
' depends on shared application settings: command-line mode, variable replacement, SQL logging,
' event rules and the unique temp folder. The temp-file fallback and the random string both use
' the same default timestamp format as jnGetDTStamp.
Imports System.IO
Imports System.Management
Imports System.Security.AccessControl
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports DevComponents.DotNetBar
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar.Charting
Imports System.Data.OleDb
Imports System.Math
Imports Twilio.Exceptions
Imports System.Security.Cryptography
Imports Singletons

Partial Module jnFunctions

    Public Function jnRunAnySQLQuery(strSQLQuery As String) As String


        Try
            ' The attempt counter starts from one of two configured values depending on
            ' command-line mode. Because the exit limit is the same for both, the start value
            ' decides how many attempts are left.
            Dim intLoopSQLCountUntilGivingUp As Integer = IntConstants.GetFlag(141384)
            If Not My.Application.gbRunningCommandLine Then
                intLoopSQLCountUntilGivingUp = IntConstants.GetFlag(141388)
            End If
            ' The connection string and the query are two fields of the same formatted input,
            ' split on the same delimiter resource. Each field then has a resource substring
            ' removed.
            Dim strConnectionString As String = Replace(jnFunctions.jnParseField(ConnectionStringFormatter.Apply(strSQLQuery, ""), IntConstants.GetFlag(141392), StringResources.GetString(576491)), StringResources.GetString(407506), "")
            Dim strSQLQueryToRun As String = Replace(jnFunctions.jnParseField(ConnectionStringFormatter.Apply(strSQLQuery, ""), IntConstants.GetFlag(141396), StringResources.GetString(576491)), StringResources.GetString(576491), "")
            If My.Application.gReplaceJNVariablesInSQL Then
                ' Environment expansion runs only when the query contains a marker, matched
                ' case-insensitively. The query is logged before and after expansion when SQL
                ' logging is on.
                If InStr(LCase(strSQLQueryToRun), LCase(StringResources.GetString(577672)), CompareMethod.Text) > 0 Then
                    If My.Application.gShowSQLQueryInLog Then
                        ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(577677) & strSQLQueryToRun)
                    End If
                    ' This replaces %NAME% tokens with the values of the matching environment
                    ' variables.
                    strSQLQueryToRun = Environment.ExpandEnvironmentVariables(strSQLQueryToRun)
                    If My.Application.gShowSQLQueryInLog Then
                        ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(577706) & strSQLQueryToRun)
                    End If
                End If
            Else
                If My.Application.gShowSQLQueryInLog Then
                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(577733) & strSQLQueryToRun)
                End If
            End If
            ' When both parts compare against empty as the configured flags require, a resource
            ' string is returned and no database call is made.
            If CompilerServices.Operators.CompareString(strConnectionString, "", IntConstants.GetFlag(141400) <> 0) = IntConstants.GetFlag(141404) And CompilerServices.Operators.CompareString(strSQLQueryToRun, "", IntConstants.GetFlag(141408) <> 0) = IntConstants.GetFlag(141412) Then
                strSQLQuery = StringResources.GetString(577748)
                Return strSQLQuery
            End If
            ' Each pass uses a new jnClassSQL. Return code 0 means success and returns the single
            ' value at once.
            Do
                intLoopSQLCountUntilGivingUp += IntConstants.GetFlag(141416)
                Dim jnSQL As jnClassSQL = New jnClassSQL()
                jnSQL._CommandQuery = strSQLQueryToRun
                jnSQL._ConnectionString = strConnectionString
                jnSQL.CONNECT_ReturnSingleValue()
                If jnSQL._LastReturnCode = 0 Then
                    strSQLQuery = jnSQL._LastReturnValue
                    jnSQL = Nothing
                    Return strSQLQuery
                End If
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(577861) & jnSQL._LastErrorMessage)
                ' The error message is kept in strSQLQuery, so after the last failed attempt the
                ' caller gets that message instead of a result.
                strSQLQuery = jnSQL._LastErrorMessage
                jnSQL = Nothing
                If intLoopSQLCountUntilGivingUp >= IntConstants.GetFlag(141420) Then
                    Exit Do
                End If
                ' Between attempts, a different configured amount is passed to
                ' AudioContext.Increment depending on whether SQL event rules are active.
                If My.Application.gSQLEventRulesActive Then
                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(577916))
                    AudioContext.Increment(IntConstants.GetFloat(141424))
                Else
                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(578001))
                    AudioContext.Increment(IntConstants.GetFloat(141428))
                End If
            Loop
            If My.Application.gbRunningCommandLine Then
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(576902))
            End If

        Catch ex As Exception
            ' Exceptions are also returned as text, a resource prefix plus the message. Callers
            ' therefore get a string in every case and must check its content.
            Return StringResources.GetString(6198) & ex.Message
        End Try

        Return strSQLQuery
    End Function


    Public Function jnSplitStringAndInsertCharacter(strStringIn As String, intHowManyCharactersIn As Integer, strCharacterIn As String) As String

        jnSplitStringAndInsertCharacter = ""

        Dim intStringLoop As Integer = IntConstants.GetFlag(141432)
        Dim intSplitLoop As Integer = IntConstants.GetFlag(141436)
        ' The loop bound comes from the trimmed input, but characters are read from the untrimmed
        ' input by position.
        Dim intStringLength As Integer = Len(Trim(strStringIn))

        intStringLoop = IntConstants.GetFlag(141440)
        Do While intStringLoop <= intStringLength
            jnSplitStringAndInsertCharacter = jnSplitStringAndInsertCharacter & Mid(strStringIn, intStringLoop, IntConstants.GetFlag(141444))
            intSplitLoop += IntConstants.GetFlag(141448)
            ' A separator is appended once the count since the last insertion reaches
            ' intHowManyCharactersIn. Whether the current position is the last character, mapped
            ' to 1 or 0, must also equal a configured flag.
            If intSplitLoop = intHowManyCharactersIn And If(intStringLoop = Len(Trim(strStringIn)), 1, 0) = IntConstants.GetFlag(141452) Then
                jnSplitStringAndInsertCharacter = jnSplitStringAndInsertCharacter & strCharacterIn
                intSplitLoop = IntConstants.GetFlag(141456)
            End If

            intStringLoop += IntConstants.GetFlag(141460)
        Loop

    End Function

    Public Function jnGetTempDirectoryTempPathAndFileName() As String

        Dim jnFileName As String = ""
        Dim intErrorCount As Integer = IntConstants.GetFlag(141464)

TryAgain:

        Try
            ' GetTempFileName creates an empty, uniquely named file in the user's temp directory
            ' and returns its full path.
            jnFileName = My.Computer.FileSystem.GetTempFileName()
        Catch ex As Exception
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(578090) & ex.Message)
            intErrorCount += IntConstants.GetFlag(141468)
            ' Failures are logged and retried through the TryAgain label until the error count
            ' reaches its limit.
            If intErrorCount < IntConstants.GetFlag(141472) Then
                AudioContext.Increment(IntConstants.GetFloat(141476))
                GoTo TryAgain
            Else
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(578159))
                ' The fallback path is only a name built from the unique temp folder and the
                ' current default timestamp. No file is created for it here.
                Return My.Application.gTempFolderUnique & StringResources.GetString(6679) & jnFunctions.jnGetDTStamp("") & StringResources.GetString(578399)
            End If

        End Try

        Return jnFileName

    End Function

    Public Function jnGenerateRandomString() As String

        Dim rr As Random = New Random()
        Dim r As Integer
        Dim randomString As String = ""
        r = IntConstants.GetFlag(141480)
        Do
            ' NextDouble is in [0, 1), so each character code is a scaled value plus an offset,
            ' truncated and turned into a character with ChrW.
            randomString = randomString & CStr(ChrW(Fix(CInt((IntConstants.GetIntFactor(141484) * rr.NextDouble() + IntConstants.GetIntFactor(141492))))))
            r += IntConstants.GetFlag(141500)
        Loop While r <= IntConstants.GetFlag(141504) 'pick the lengt of your string here, i.e. if it's one character use a char, not a string!

        Dim jnDTStamp As Date = DateTime.Now

        ' The current time comes first, so strings made at different moments sort by creation
        ' time.
        randomString = jnDTStamp.ToString(StringResources.GetString(6647)) & randomString

        Return randomString


    End Function

    Public Function jnGetDTStampOfAFile(strFileName As String) As String

        ' This uses the file's last write time, formatted with the same default format as
        ' jnGetDTStamp so the two stamps can be compared.
        Dim jnDTStamp As Date = My.Computer.FileSystem.GetFileInfo(strFileName).LastWriteTime


        Return jnDTStamp.ToString(StringResources.GetString(6647))
    End Function


    Public Function jnGetDTStamp(strFormat As String) As String
        ' A blank or whitespace-only format falls back to the default format resource. Any other
        ' text is passed straight to Date.ToString, which throws on an invalid format.
        If CompilerServices.Operators.CompareString(Trim(strFormat), "", IntConstants.GetFlag(141508) <> 0) = 0 Then
            Dim jnDTStamp As Date = DateTime.Now
            Return jnDTStamp.ToString(StringResources.GetString(6647))
        Else
            Dim jnDTStamp As Date = DateTime.Now
            Return jnDTStamp.ToString(strFormat)
        End If
    End Function

End Module
