' Applies login details to specific tables of a Crystal ReportDocument, with one routine for Excel
' XLS sources and one for ADO.NET XML sources. Each routine walks the report's tables, edits the
' ConnectionInfo of every table whose trimmed name matches, and pushes it back with
' ApplyLogOnInfo. User ID and password choose between the clsLogin2 values, a cleared value or the
' caller's text. On any exception they log, append to strjnLoginMessages, call jnAbortMessage and
' set CRDS to Nothing. Both close ConnObject afterwards when gblnConnectionStringOveride is set.
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Module jnCrystal
#Region "***Login Excel XLS"
    ''' <summary>
    ''' Returns True when an exception occurred and False otherwise, including when no table name
    ''' matches and nothing is changed.
    ''' </summary>
    Public Function jnLoginExcelXLS(ByRef cryRpt_ByRef As ReportDocument, strTableName As String, strUserID As String, strPassword As String,
                                strExcelXLSPath As String) As Boolean
        'This method loops though the report tables, and updates the tables with the given login info (IF the report contains specified table to update).
        Dim jnHasErrors As Boolean = False
        Dim jnTables As Tables = cryRpt_ByRef.Database.Tables
        Dim jnTable As Table = Nothing
        Dim jnTableLogOnInfo As TableLogOnInfo = New TableLogOnInfo
        Dim jnConnectionInfo As ConnectionInfo = New ConnectionInfo
        Try
            jnWriteSQLLog("LoginExcelXLS: Entering Dim Method...")
            ''Loop though all tables to set database login credentials
            For Each jnTable In jnTables
                ' Every table whose trimmed name matches is updated, so duplicate names are each
                ' given the same login.
                If jnTable.Name.Trim = strTableName.Trim Then
                    jnTableLogOnInfo = jnTable.LogOnInfo
                    jnConnectionInfo = jnTableLogOnInfo.ConnectionInfo

                    'BUG 1.8.1 Added this since we've seen it have problems with SLComp.xls using the DefaultFileLocation. Also works fine without it.
                    If strExcelXLSPath <> "" Then
                        ' The same path goes into both DatabaseName and ServerName; an empty path
                        ' leaves the location already stored in the report untouched.
                        jnConnectionInfo.DatabaseName = strExcelXLSPath
                        jnConnectionInfo.ServerName = strExcelXLSPath
                    End If

                    'APPLY USER ID
                    Select Case strUserID.Trim
                        ' The first matching Case wins, so a value equal to both
                        ' clsLogin2.DB_LOGIN_USERID and DB_LOGIN_BLANK_MESSAGE takes the clsLogin2
                        ' branch; an empty clsLogin2 value leaves the report's existing UserID as
                        ' it is.
                        Case clsLogin2.DB_LOGIN_USERID
                            If clsLogin2.DB_LOGIN_USERID <> "" Then jnConnectionInfo.UserID = clsLogin2.DB_LOGIN_USERID
                        Case DB_LOGIN_BLANK_MESSAGE
                            jnConnectionInfo.UserID = Nothing
                        Case Else
                            ' The match uses the trimmed text, but the untrimmed argument is
                            ' stored, so " sa " lands in Case Else and is saved with its spaces.
                            jnConnectionInfo.UserID = strUserID
                    End Select

                    ''APPLY PASSWORD
                    Select Case strPassword.Trim
                        ' Same selection rules as the user ID, applied to the password.
                        Case clsLogin2.DB_LOGIN_PASSWORD
                            If clsLogin2.DB_LOGIN_PASSWORD <> "" Then jnConnectionInfo.Password = clsLogin2.DB_LOGIN_PASSWORD
                        Case DB_LOGIN_BLANK_MESSAGE
                            jnConnectionInfo.Password = Nothing
                        Case Else
                            jnConnectionInfo.Password = strPassword
                    End Select
                    jnTableLogOnInfo.ConnectionInfo = jnConnectionInfo
                    ' The edited ConnectionInfo only reaches the table once it is set on the
                    ' LogOnInfo and passed to ApplyLogOnInfo here.
                    jnTable.ApplyLogOnInfo(jnTableLogOnInfo)

                    'Added for Crystal RAS.
                    If cryRpt_ByRef.DataSourceConnections.Item(0).DatabaseName = "" Then
                        ' When the first data source connection has no DatabaseName, the location
                        ' is reapplied only without integrated security and only for a dotted
                        ' Location.
                        If cryRpt_ByRef.DataSourceConnections.Item(0).IntegratedSecurity <> True Then
                            If jnTable.Location.IndexOf(".") >= 0 Then
                                jnApplyLocation(jnTable, jnTable.Location)
                            End If
                        End If
                    ElseIf jnTable.Location.IndexOf(".") >= 0 Then
                        ' With a DatabaseName present, any Location containing a dot is passed
                        ' back to jnApplyLocation unchanged.
                        jnApplyLocation(jnTable, jnTable.Location)
                    End If
                End If
            Next
            jnWriteSQLLog("LoginExcelXLS: Method Completed Successfully.")
        Catch ex As Exception
            jnWriteSQLLog("LoginExcelXLS: ERROR! IN CATCH SECTION. Report may or may not have loaded successfully. Trying to clear out any dataset values and move on...")
            ' Messages accumulate across calls, since this appends rather than replaces.
            strjnLoginMessages &= "Exception: " & ex.Message
            jnAbortMessage("LoginExcelXLS: " & ex.Message)
            jnHasErrors = True
            CRDS = Nothing
        Finally
            ' Runs after both success and failure, so the override connection is closed even when
            ' login fails.
            If gblnConnectionStringOveride AndAlso ConnObject.State <> ConnectionState.Closed Then
                jnWriteSQLLog("jnLoginExcelXLS: Closing ConnObject...")
                ConnObject.Close()
                jnWriteSQLLog("jnLoginExcelXLS: ConnObject Closed.")
            End If
        End Try
        Return jnHasErrors
    End Function

#End Region

#Region "***Login Databases"
    ''This method loops though the report tables, and updates the tables with the given login info.
    Public Function jnLoginADONetXML(ByRef cryRpt_ByRef As ReportDocument, strTableName As String, strUserID As String, strPassword As String,
        strADONetXMLDBPath As String, strDatabase As String) As Boolean
        Dim jnHasErrors As Boolean = False
        Dim jnTables As Tables = cryRpt_ByRef.Database.Tables
        Dim jnTable As Table = Nothing
        Dim jnTableLogOnInfo As TableLogOnInfo = New TableLogOnInfo
        Dim jnConnectionInfo As ConnectionInfo = New ConnectionInfo
        Try
            jnWriteSQLLog("LoginADONetXML: Entering Dim Method...")
            For Each jnTable In jnTables
                ' Table names are matched the same way as in jnLoginExcelXLS, trimmed on both
                ' sides.
                If jnTable.Name.Trim = strTableName.Trim Then
                    jnTableLogOnInfo = jnTable.LogOnInfo
                    jnConnectionInfo = jnTableLogOnInfo.ConnectionInfo
                    ' ADO.NET XML sources take their file path through the FILEPATH logon property
                    ' rather than DatabaseName and ServerName; an empty path keeps the stored one.
                    If strADONetXMLDBPath <> "" Then jnConnectionInfo.LogonProperties.Set("FILEPATH", strADONetXMLDBPath)
                    ''APPLY USER ID
                    Select Case strUserID.Trim
                        ' User ID and password follow the same three-way selection as the Excel
                        ' routine, including keeping the existing value when the clsLogin2 value
                        ' is empty.
                        Case clsLogin2.DB_LOGIN_USERID
                            If clsLogin2.DB_LOGIN_USERID <> "" Then jnConnectionInfo.UserID = clsLogin2.DB_LOGIN_USERID
                        Case DB_LOGIN_BLANK_MESSAGE
                            jnConnectionInfo.UserID = Nothing
                        Case Else
                            jnConnectionInfo.UserID = strUserID
                    End Select

                    ''APPLY PASSWORD
                    Select Case strPassword.Trim
                        Case clsLogin2.DB_LOGIN_PASSWORD
                            If clsLogin2.DB_LOGIN_PASSWORD <> "" Then jnConnectionInfo.Password = clsLogin2.DB_LOGIN_PASSWORD
                        Case DB_LOGIN_BLANK_MESSAGE
                            jnConnectionInfo.Password = Nothing
                        Case Else
                            jnConnectionInfo.Password = strPassword
                    End Select
                    jnTableLogOnInfo.ConnectionInfo = jnConnectionInfo
                    ' No location reapplication follows here, unlike the Excel routine.
                    jnTable.ApplyLogOnInfo(jnTableLogOnInfo)
                End If
            Next
            jnWriteSQLLog("LoginADONetXML: Method Completed Successfully.")
        Catch ex As Exception
            jnWriteSQLLog("LoginADONetXML: ERROR! IN CATCH SECTION. Report may or may not have loaded successfully. Trying to clear out any dataset values and move on...")
            strjnLoginMessages &= "Exception: " & ex.Message
            jnAbortMessage("LoginADONetXML: " & ex.Message)
            jnHasErrors = True
            CRDS = Nothing
        Finally
            ' Same cleanup as jnLoginExcelXLS, closing ConnObject whenever the override flag is
            ' set and it is not already closed.
            If gblnConnectionStringOveride AndAlso ConnObject.State <> ConnectionState.Closed Then
                jnWriteSQLLog("jnLoginADONetXML: Closing ConnObject...")
                ConnObject.Close()
                jnWriteSQLLog("jnLoginADONetXML: ConnObject Closed.")
            End If
        End Try
        ' True signals that the catch block ran.
        Return jnHasErrors
    End Function

#End Region
End Module
