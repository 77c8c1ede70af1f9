' Writes report-runner run statistics to SQL Server tables and scans folders for files to process.
' ConnectToServer must run first, because every statement goes through ExecuteCommand on the
' shared connection it opens. Callers fill one of the four structure fields, then call the insert
' or update method, which concatenates those values into SQL text in table column order. Status
' comes back through _LastReturnCode, _LastErrorMessage and _LastReturnValue rather than
' exceptions. Option Compare Text makes every string "=" here case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports System.IO

Public Class jnClassReportRunnerStatisticsToSQL
    ''' <summary>
    ''' Windows logon name of the running process, read once when the instance is created.
    ''' </summary>
    Friend jnCurrentUserID As String = Environment.UserName
    ''' <summary>
    ''' Must be set before ConnectToServer, which copies it into a new SqlConnection on each call.
    ''' </summary>
    Friend _ConnectionString As String = ""
    ''' <summary>
    ''' Schema name placed inside square brackets in front of every table name this class builds.
    ''' </summary>
    Friend _DatabaseOwner As String = ""
    ''' <summary>
    ''' Shared by every command; it is Nothing until ConnectToServer runs and is set back to Nothing
    ''' by DisconnectFromServer.
    ''' </summary>
    Private jnSQLServerConnection As SqlConnection
    ''' <summary>
    ''' Set only by ConnectToServer and DisconnectFromServer; a failed command does not change it.
    ''' </summary>
    Friend _IsConnected As Boolean = False   'True if connected to SQL Server
    ''' <summary>
    ''' Values set in this class: 0 for success, 255 for an exception from SQL Server, and 4 when
    ''' DropTable fails.
    ''' </summary>
    Friend _LastReturnCode As Integer = 0  'For returning error code to calling process.
    ''' <summary>
    ''' ExecuteCommand sets this only on failure and never clears it, so read it only when
    ''' _LastReturnCode is nonzero.
    ''' </summary>
    Friend _LastErrorMessage As String = "" 'For returning an error message - if any
    ''' <summary>
    ''' Written only by ExecuteCommand when it is asked for a value and the query returns rows.
    ''' </summary>
    Friend _LastReturnValue As String = ""  'For returning a value back.

    ''' <summary>
    ''' Each field lines up with a column of jncclstBatchMaster; the insert uses positional VALUES,
    ''' so the field order in the insert string must follow the create table column order.
    ''' </summary>
    Public Structure oStructureBatchMaster
        Friend bmBatchSessionID As String
        Friend bmBatchFileName As String
        Friend bmManualScheduledEventServer As String
        Friend bmIsAGH1Burst As String
        Friend bmIsAParameterBurst As String
        ''' <summary>
        ''' Long in memory, but it is written as quoted text into a varchar(10) column.
        ''' </summary>
        Friend bmBurstCount As Long
        Friend bmBatchMessage As String
        Friend bmBatchExitReturnCode As Integer
        Friend bmBatchLogFileName As String
        Friend bmUserID As String
        Friend bmDateTimeStart As String
        Friend bmDateTimeEnd As String
        Friend bmMireNiaAlertHasBeenSent As String
    End Structure
    Public Structure oStructureBatchJobMaster
        Friend bjmBatchSessionID As String
        Friend bjmReportFileName As String
        Friend bjmDestinationType As String
        Friend bjmDestinationFormat As String
        Friend bjmDestination As String
        Friend bjmBurstValue As String
        Friend bjmJobMessage As String
        Friend bjmJobReturnCode As Integer
        Friend bjmDateTimeStart As String
        Friend bjmDateTimeEnd As String
    End Structure

    Public Structure oStructureViewerMaster
        Friend vmSessionID As String
        Friend vmReportFileName As String
        Friend vmRunViaCommandLine As String
        Friend vmUsingSavedData As String
        Friend vmUserID As String
        Friend vmReportMessage As String
        Friend vmReportExitReturnCode As Integer
        Friend vmReportLogFileName As String
        Friend vmDateTimeStart As String
        Friend vmDateTimeEnd As String
        Friend vmDateTimeViaCommandLineClosed As String
    End Structure
    Public Structure oStructureWhatsRunningMonitor
        Friend wrmSessionID As String
        Friend wrmLastSQLRuleNameRun As String
        Friend wrmLastSQLCommandRun As String
        Friend wrmLastFileRuleNameRun As String
        Friend wrmLastFileNameRun As String
        Friend wrmLastMailRuleNameRun As String
        Friend wrmLastMailSubjectRun As String
        Friend wrmBatchFileName As String
        ''' <summary>
        ''' Quoted in the insert but written unquoted in the update; the column is varchar(10)
        ''' either way.
        ''' </summary>
        Friend wrmBatchProgress As Integer
        Friend wrmBatchProgressText As String
        Friend wrmReportFileName As String
        Friend wrmUserID As String
        Friend wrmLogFileData As String
        Friend wrmDateTimeStart As String
        Friend wrmDateTimeLastUpdated As String
    End Structure
    ''' <summary>
    ''' These four instances are the only data source for the insert and update statements, so they
    ''' must be filled before those calls.
    ''' </summary>
    Friend oBatchMaster As New oStructureBatchMaster
    Friend oBatchJobMaster As New oStructureBatchJobMaster
    Friend oViewerMaster As New oStructureViewerMaster
    Friend oWhatsRunningMonitor As New oStructureWhatsRunningMonitor

    ''' <summary>
    ''' Each call builds and opens a new connection object. On any exception it returns False with
    ''' code 255 and the exception text in _LastErrorMessage.
    ''' </summary>
    Friend Function ConnectToServer() As Boolean
        Try
            jnSQLServerConnection = New SqlConnection  'Reset the connection
            jnSQLServerConnection.ConnectionString = _ConnectionString
            jnSQLServerConnection.Open()
            _IsConnected = True
            _LastReturnCode = 0
            _LastErrorMessage = ""

        Catch ex As Exception
            _IsConnected = False
            _LastErrorMessage = "Failed to connect to SQL: " & ex.Message
            _LastReturnCode = 255

        End Try
        Return _IsConnected
    End Function
    ''' <summary>
    ''' Returns True whenever _IsConnected ends up False. For example, a call before any connect
    ''' hits Close on Nothing, which sets code 255, but the call still returns True because
    ''' _IsConnected was already False.
    ''' </summary>
    Friend Function DisconnectFromServer() As Boolean

        Try
            jnSQLServerConnection.Close()
            jnSQLServerConnection.Dispose()
            jnSQLServerConnection = Nothing
            _IsConnected = False
            _LastReturnCode = 0
            _LastErrorMessage = ""
        Catch ex As Exception
            _LastErrorMessage = "Disconnect from SQL Server Failed: " & ex.Message
            _LastReturnCode = 255
        End Try
        Return (_IsConnected = False)
    End Function
    ''' <summary>
    ''' The only path to the server, and it needs the connection opened by ConnectToServer. With
    ''' bReturnIdentity it reads the first column of the first row into _LastReturnValue; otherwise
    ''' it runs ExecuteNonQuery and discards the affected-row count. It returns True when no
    ''' exception was raised.
    ''' </summary>
    Private Function ExecuteCommand(ByVal strCommand As String,
                                    Optional ByVal bReturnIdentity As Boolean = False) As Boolean
        Dim SQLCommand As SqlCommand = Nothing
        Try
            SQLCommand = New SqlCommand(strCommand, jnSQLServerConnection)
            If bReturnIdentity Then
                Dim SQLDataStream As SqlDataReader = SQLCommand.ExecuteReader
                ' When there are no rows, _LastReturnValue keeps its earlier content, so callers
                ' that test it must clear it first.
                If SQLDataStream.HasRows Then
                    Dim blnEOF As Boolean = SQLDataStream.Read
                    ' A NULL in that column makes CStr throw, which lands in the catch as code
                    ' 255.
                    _LastReturnValue = CStr(SQLDataStream.Item(0))
                End If

                SQLDataStream.Close()
                SQLDataStream = Nothing
            Else
                Dim _intReturnCode As Integer = SQLCommand.ExecuteNonQuery
            End If
            SQLCommand.Dispose()
            _LastReturnCode = 0

        Catch ex As Exception
            _LastErrorMessage = "Execute Statement failed: " & ex.Message
            _LastReturnCode = 255
        End Try

        SQLCommand = Nothing

        ' The result reflects only this call, because both paths set _LastReturnCode.
        Return (_LastReturnCode = 0)
    End Function
    ''' <summary>
    ''' Doubles each single quote so a value stays inside a T-SQL string literal. For example,
    ''' O'Brien becomes O''Brien.
    ''' </summary>
    Private Function SqlQuote(ByVal strValue As String) As String
        Return Replace(strValue, "'", "''")
    End Function
    ''' <summary>
    ''' The object_id check makes a missing table a success. A failure replaces ExecuteCommand's
    ''' message with its own and sets code 4; the Boolean result comes from the expressions 4 = 0
    ''' and 0 = 0.
    ''' </summary>
    Private Function DropTable(ByVal strTable As String) As Boolean

        If Not ExecuteCommand("if exists (select * from sysobjects where id = object_id(N'[" & _DatabaseOwner & "].[" & strTable & "]')) DROP table [" & _DatabaseOwner & "].[" & strTable & "]", False) Then
            _LastErrorMessage = "Could Not Drop " & _DatabaseOwner & "\" & strTable
            _LastReturnCode = 4
            Return 4 = 0

        End If

        Return 0 = 0
    End Function
    ''' <summary>
    ''' Repeats select-then-delete until the select finds no row for the session. If no row is
    ''' found, the result is True. If the select or the delete fails, the result is False.
    ''' </summary>
    Friend Function RemoveWhatsRunningMonitorRecordBySessionID(ByVal strSessionID As String) As Boolean

        Dim strMessageString As String = ""
        Do
            ' Cleared on every pass because a select with no rows leaves the value untouched.
            ' Without this, the value from the first pass would keep the loop deleting forever.
            _LastReturnValue = ""
            strMessageString = "SELECT wrmSessionID FROM [" & _DatabaseOwner & "].[jncclstWhatsRunningMonitor] WHERE wrmSessionID='" & SqlQuote(strSessionID) & "'"
            If Not ExecuteCommand(strMessageString, True) Then
                Exit Do
            End If
            If _LastReturnValue = "" Then
                Exit Do
            End If
            strMessageString = "DELETE FROM [" & _DatabaseOwner & "].[jncclstWhatsRunningMonitor] WHERE wrmSessionID='" & SqlQuote(strSessionID) & "'"
            ' A failed delete leaves the row, so the select would find it again on every pass.
            If Not ExecuteCommand(strMessageString, False) Then
                Exit Do
            End If
        Loop

        ' After the normal exit, this reflects the last select, which found nothing and succeeded.
        Return (_LastReturnCode = 0)
    End Function

    ''' <summary>
    ''' strType is upper-cased and matched against the four table names; a name that matches none
    ''' runs no statement. A failed insert is passed to LogThis with the full statement text instead
    ''' of being raised.
    ''' </summary>
    Friend Function InsertAReportRunnerStatisticsToSQLRecord(ByVal strType As String) As Boolean

        Dim strMessageString As String = ""
        Dim _tStringArray As String = ""
        Select Case UCase(strType)
            Case UCase("jncclstBatchMaster")  'Batch Functions
                ' Numeric fields are quoted like the rest. The batch message has its apostrophes
                ' removed rather than doubled, so "can't" is stored as "cant".
                _tStringArray = "'" & SqlQuote(oBatchMaster.bmBatchSessionID) & "','" & SqlQuote(oBatchMaster.bmBatchFileName) & "','" & SqlQuote(oBatchMaster.bmManualScheduledEventServer) & "','" _
                    & SqlQuote(oBatchMaster.bmIsAGH1Burst) & "','" & SqlQuote(oBatchMaster.bmIsAParameterBurst) & "','" & oBatchMaster.bmBurstCount & "','" _
                    & Replace(oBatchMaster.bmBatchMessage, "'", "") & "','" & oBatchMaster.bmBatchExitReturnCode & "','" & SqlQuote(oBatchMaster.bmBatchLogFileName) & "','" _
                    & SqlQuote(oBatchMaster.bmUserID) & "','" & SqlQuote(oBatchMaster.bmDateTimeStart) & "','" & SqlQuote(oBatchMaster.bmDateTimeEnd) & "','" _
                    & SqlQuote(oBatchMaster.bmMireNiaAlertHasBeenSent) & "'"
                strMessageString = "insert into [" & _DatabaseOwner & "].[jncclstBatchMaster] values(" & _tStringArray & ")"
                If Not ExecuteCommand(strMessageString, False) Then
                    Dim bLogged As Boolean = LogThis("Command Failed - Contact IT: " & strMessageString)
                End If

            Case UCase("jncclstBatchJobMaster")
                ' The value order must match the create table order for jncclstBatchJobMaster; the
                ' job message loses its apostrophes like the batch message does.
                _tStringArray = "'" & SqlQuote(oBatchJobMaster.bjmBatchSessionID) & "','" & SqlQuote(oBatchJobMaster.bjmReportFileName) & "','" & SqlQuote(oBatchJobMaster.bjmDestinationType) & "','" _
                    & SqlQuote(oBatchJobMaster.bjmDestinationFormat) & "','" & SqlQuote(oBatchJobMaster.bjmDestination) & "','" & SqlQuote(oBatchJobMaster.bjmBurstValue) & "','" _
                    & Replace(oBatchJobMaster.bjmJobMessage, "'", "") & "','" & oBatchJobMaster.bjmJobReturnCode & "','" _
                    & SqlQuote(oBatchJobMaster.bjmDateTimeStart) & "','" & SqlQuote(oBatchJobMaster.bjmDateTimeEnd) & "'"
                strMessageString = "insert into [" & _DatabaseOwner & "].[jncclstBatchJobMaster] values(" & _tStringArray & ")"
                If Not ExecuteCommand(strMessageString, False) Then
                    Dim bLogged As Boolean = LogThis("Command Failed - Contact IT: " & strMessageString)
                End If

            Case UCase("jncclstViewerMaster")  'Viewer Master
                ' Unlike the other three cases, the report message here is escaped with SqlQuote,
                ' so its apostrophes are kept.
                _tStringArray = "'" & SqlQuote(oViewerMaster.vmSessionID) & "','" & SqlQuote(oViewerMaster.vmReportFileName) & "','" & SqlQuote(oViewerMaster.vmRunViaCommandLine) & "','" _
                    & SqlQuote(oViewerMaster.vmUsingSavedData) & "','" & SqlQuote(oViewerMaster.vmUserID) & "','" & SqlQuote(oViewerMaster.vmReportMessage) & "','" _
                    & oViewerMaster.vmReportExitReturnCode & "','" & SqlQuote(oViewerMaster.vmReportLogFileName) & "','" & SqlQuote(oViewerMaster.vmDateTimeStart) & "','" _
                    & SqlQuote(oViewerMaster.vmDateTimeEnd) & "','" & SqlQuote(oViewerMaster.vmDateTimeViaCommandLineClosed) & "'"
                strMessageString = "insert into [" & _DatabaseOwner & "].[jncclstViewerMaster] values(" & _tStringArray & ")"
                If Not ExecuteCommand(strMessageString, False) Then
                    LogThis("Command Failed - Contact IT: " & strMessageString)
                End If
            Case UCase("jncclstWhatsRunningMonitor")
                ' Any existing row for the session is deleted first, because the unique index on
                ' wrmSessionID would reject a second row. The delete result is not checked; if it
                ' fails, the insert then fails on the index and is logged.
                Dim bResult As Boolean = RemoveWhatsRunningMonitorRecordBySessionID(oWhatsRunningMonitor.wrmSessionID)
                ' wrmLogFileData has apostrophes stripped rather than doubled, and the progress
                ' number goes in as quoted text.
                _tStringArray = "'" & SqlQuote(oWhatsRunningMonitor.wrmSessionID) & "','" & SqlQuote(oWhatsRunningMonitor.wrmLastSQLRuleNameRun) & "','" & SqlQuote(oWhatsRunningMonitor.wrmLastSQLCommandRun) & "','" _
                    & SqlQuote(oWhatsRunningMonitor.wrmLastFileRuleNameRun) & "','" & SqlQuote(oWhatsRunningMonitor.wrmLastFileNameRun) & "','" & SqlQuote(oWhatsRunningMonitor.wrmLastMailRuleNameRun) & "','" _
                    & SqlQuote(oWhatsRunningMonitor.wrmLastMailSubjectRun) & "','" & SqlQuote(oWhatsRunningMonitor.wrmBatchFileName) & "','" & oWhatsRunningMonitor.wrmBatchProgress & "','" _
                    & SqlQuote(oWhatsRunningMonitor.wrmBatchProgressText) & "','" & SqlQuote(oWhatsRunningMonitor.wrmReportFileName) & "','" & SqlQuote(oWhatsRunningMonitor.wrmUserID) & "','" _
                    & Replace(oWhatsRunningMonitor.wrmLogFileData, "'", "") & "','" & SqlQuote(oWhatsRunningMonitor.wrmDateTimeStart) & "','" & SqlQuote(oWhatsRunningMonitor.wrmDateTimeLastUpdated) & "'"
                strMessageString = "insert into [" & _DatabaseOwner & "].[jncclstWhatsRunningMonitor] values(" & _tStringArray & ")"
                If Not ExecuteCommand(strMessageString, False) Then
                    Dim bLogged As Boolean = LogThis("Command Failed - Contact IT: " & strMessageString)
                End If
        End Select

    End Function
    ''' <summary>
    ''' Whatever strType holds, only the monitor row whose wrmSessionID matches is updated. If no
    ''' row matches, zero rows change, and ExecuteCommand still reports success.
    ''' </summary>
    Friend Function UpdateAReportRunnerStatisticsToSQLRecord(ByVal strType As String) As Boolean

        Dim strMessageString As String = ""
        strMessageString = "update [" & _DatabaseOwner & "].[jncclstWhatsRunningMonitor] SET wrmLastSQLRuleNameRun='" & SqlQuote(oWhatsRunningMonitor.wrmLastSQLRuleNameRun) & "', " _
        & "wrmLastSQLCommandRun='" & SqlQuote(oWhatsRunningMonitor.wrmLastSQLCommandRun) & "', " _
        & "wrmLastFileRuleNameRun='" & SqlQuote(oWhatsRunningMonitor.wrmLastFileRuleNameRun) & "', " _
        & "wrmLastFileNameRun='" & SqlQuote(oWhatsRunningMonitor.wrmLastFileNameRun) & "', " _
        & "wrmLastMailRuleNameRun='" & SqlQuote(oWhatsRunningMonitor.wrmLastMailRuleNameRun) & "', " _
        & "wrmLastMailSubjectRun='" & SqlQuote(oWhatsRunningMonitor.wrmLastMailSubjectRun) & "', " _
        & "wrmBatchFileName='" & SqlQuote(oWhatsRunningMonitor.wrmBatchFileName) & "', " _
        & "wrmBatchProgress=" & oWhatsRunningMonitor.wrmBatchProgress & ", " _
        & "wrmBatchProgressText='" & SqlQuote(oWhatsRunningMonitor.wrmBatchProgressText) & "', " _
        & "wrmReportFileName='" & SqlQuote(oWhatsRunningMonitor.wrmReportFileName) & "', " _
        & "wrmUserID='" & SqlQuote(oWhatsRunningMonitor.wrmUserID) & "', " _
        & "wrmLogFileData='" & Replace(oWhatsRunningMonitor.wrmLogFileData, "'", "") & "', " _
        & "wrmDateTimeStart='" & SqlQuote(oWhatsRunningMonitor.wrmDateTimeStart) & "', " _
        & "wrmDateTimeLastUpdated='" & SqlQuote(oWhatsRunningMonitor.wrmDateTimeLastUpdated) & "' " _
        & "WHERE wrmSessionID='" & SqlQuote(oWhatsRunningMonitor.wrmSessionID) & "'"
        Dim bResult As Boolean = ExecuteCommand(strMessageString, False)

    End Function
    ''' <summary>
    ''' The monitor table is dropped and recreated, which loses any live progress rows. The other
    ''' three tables are not dropped. If one already exists, its create fails and the method exits
    ''' before the monitor table is dropped, so it stays as it was.
    ''' </summary>
    Friend Function CreateReportRunnerStatisticsToSQLDatabaseAndTables(ByVal bOnlyWhatsRunningMonitorTable As Boolean) As Boolean

        Dim strMessageString As String = ""

        ' When the flag is True, the three history tables are skipped and only the monitor table
        ' is rebuilt.
        If Not bOnlyWhatsRunningMonitorTable Then
            ' Widths here limit what an insert can store. For example, a session ID longer than 20
            ' characters makes SQL Server reject the insert with a truncation error.
            strMessageString = "create table [" & _DatabaseOwner & "].[jncclstBatchMaster] (bmBatchSessionID varchar(20),bmBatchFileName varchar(255),bmManualScheduledEventServer varchar(10),bmIsAGH1Burst varchar(10),bmIsAParameterBurst varchar(10),bmBurstCount varchar(10)," _
                                           & "bmBatchMessage varchar(255)," _
                                           & "bmBatchExitReturnCode varchar(10)," _
                                           & "bmBatchLogFileName varchar(255)," _
                                           & "bmUserID varchar(255)," _
                                           & "bmDateTimeStart varchar(20)," _
                                           & "bmDateTimeEnd varchar(20)," _
                                           & "bmMireNiaAlertHasBeenSent varchar(1))"
            If Not ExecuteCommand(strMessageString, False) Then Exit Function
            ' The column order here fixes the positional order that the jncclstBatchJobMaster
            ' insert must follow.
            strMessageString = "create table [" & _DatabaseOwner & "].[jncclstBatchJobMaster] (bjmBatchSessionID varchar(20),bjmReportFileName varchar(255),bjmDestinationType varchar(20),bjmDestinationFormat varchar(20),bjmDestination varchar(255)," _
                                           & "bjmBurstValue varchar(50)," _
                                           & "bjmJobMessage varchar(255)," _
                                           & "bjmJobReturnCode varchar(10)," _
                                           & "bjmDateTimeStart varchar(20)," _
                                           & "bjmDateTimeEnd varchar(20))"
            If Not ExecuteCommand(strMessageString, False) Then Exit Function

            ' The column order here fixes the positional order that the jncclstViewerMaster insert
            ' must follow.
            strMessageString = "create table [" & _DatabaseOwner & "].[jncclstViewerMaster] (vmSessionID varchar(20),vmReportFileName varchar(255),vmRunViaCommandLine varchar(10),vmUsingSavedData varchar(10),vmUserID varchar(255)," _
                                           & "vmReportMessage varchar(255)," _
                                           & "vmReportExitReturnCode varchar(10)," _
                                           & "vmReportLogFileName varchar(255)," _
                                           & "vmDateTimeStart varchar(20)," _
                                           & "vmDateTimeEnd varchar(20)," _
                                           & "vmDateTimeViaCommandLineClosed varchar(20))"
            If Not ExecuteCommand(strMessageString, False) Then Exit Function
        End If

        ' The drop result is ignored. If the drop fails, the table still exists, so the create
        ' below fails and the method exits.
        Dim bResult As Boolean = DropTable("jncclstWhatsRunningMonitor")
        ' wrmLastSQLCommandRun is varchar(max), so whole statements fit, while the other text
        ' columns cap what an insert or update can store.
        strMessageString = "create table [" & _DatabaseOwner & "].[jncclstWhatsRunningMonitor] (wrmSessionID varchar(20),wrmLastSQLRuleNameRun varchar(50),wrmLastSQLCommandRun varchar(max),wrmLastFileRuleNameRun varchar(50),wrmLastFileNameRun varchar(255),wrmLastMailRuleNameRun varchar(50),wrmLastMailSubjectRun varchar(50),wrmBatchFileName varchar(255),wrmBatchProgress varchar(10),wrmBatchProgressText varchar(128),wrmReportFileName varchar(255),wrmUserID varchar(255),wrmLogFileData varchar(255),wrmDateTimeStart varchar(20),wrmDateTimeLastUpdated varchar(20))"
        If Not ExecuteCommand(strMessageString, False) Then Exit Function
        ' This unique index is why the monitor insert deletes the session's row first. Its own
        ' success or failure is kept only in a local.
        strMessageString = "create unique index whatsrunningmaster1 on [" & _DatabaseOwner & "].[jncclstWhatsRunningMonitor] (wrmSessionID)"
        Dim bIndexResult As Boolean = ExecuteCommand(strMessageString, False)

    End Function
    ''' <summary>
    ''' Recursively adds full file paths to pArrayList, listing a folder's own files before
    ''' descending into its subfolders. "*" takes every file; otherwise the extension must include
    ''' the dot. For example, ".xml" matches a.XML, but "xml" never matches because GetExtension
    ''' returns ".xml".
    ''' </summary>
    Public Sub jnParseDirectoryForBatchXMLFilesAndLoadArrayList(ByVal strDirectoryIn As String, ByRef pArrayList As ArrayList, ByVal strExtensionToScanFirst As String)

        ' The status label is replaced only when its Tag reads as empty; otherwise it is left
        ' alone.
        If CStr(frmMain.lblBarStatus.Tag) = "" Then
            frmMain.lblBarStatus.Text = CStr(frmMain.lblBarStatus.Tag) & "Directory : " & strDirectoryIn
        End If
        Try
            Dim rgDirectories() As String = Directory.GetFiles(strDirectoryIn)
            Dim fi As String

            For Each fi In rgDirectories
                If strExtensionToScanFirst = "*" Then
                    pArrayList.Add(fi)
                ElseIf UCase(Path.GetExtension(fi)) = UCase(strExtensionToScanFirst) Then
                    ' The index returned by Add is not used.
                    Dim i = pArrayList.Add(fi)
                End If
                ' Pumps UI messages so the form stays responsive and the cancel button can set
                ' ReportRunner.bCancelButtonPressed during a long scan.
                My.Application.DoEvents()
                ' Checked after each file and again after each subfolder returns, so pressing
                ' cancel stops the loop at the next check.
                If ReportRunner.bCancelButtonPressed Then
                    Exit For
                End If
            Next

            'Process subdirectories.
            Dim rgSubDirectories() As String = Directory.GetDirectories(strDirectoryIn)
            Dim subdir As String
            For Each subdir In rgSubDirectories
                ' Each subfolder call has its own try block, so an error inside one subfolder is
                ' logged there and the scan moves on to the next sibling.
                jnParseDirectoryForBatchXMLFilesAndLoadArrayList(subdir, pArrayList, strExtensionToScanFirst)
                If ReportRunner.bCancelButtonPressed Then
                    Exit For
                End If
            Next

        Catch ex As Exception
            ' Any exception, such as a folder that cannot be read, ends the work for this folder
            ' only. Paths already added stay in the list.
            Dim bLogged As Boolean = LogThis("Could Not Process Files. " & ex.Message)
        End Try

    End Sub

End Class
