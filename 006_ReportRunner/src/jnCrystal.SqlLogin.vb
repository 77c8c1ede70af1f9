Option Explicit On
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Management
Imports Microsoft.Win32

Imports System.DirectoryServices
Imports System.IO
Imports System.IO.Compression
Imports System.Text.RegularExpressions

Partial Module jnCrystal

    'GENERAL Purpose Function to set Logon Parameters For Access DB
    'Inputs  :vCrystal report Object to set Logon parameters for DB and Table Name to focus on
    'Notes : This General Code makes sure your logon information does Not change from Table to Table.
    '       Just in case you forget to check your crystal report.
    '       Set All the Table Connecttions to be the Same.
    Public Function jnLoginSQL(ByRef cryRpt_ByRef As ReportDocument, strTableName As String, strUserID As String, strPassword As String, strServer As String, strDatabase As String) As Boolean
        Dim cryTable As Table = Nothing
        Dim cryTables As Tables
        Dim cryTableLogonInfo As TableLogOnInfo
        Dim cryConnectionInfo As ConnectionInfo
        jnLoginSQL = False
        jnShowMsg(Report_Runner.jnConst.cR & "Logging into " & strTableName & " " & Report_Runner.jnConst.cR, False)
        Try
            cryTables = cryRpt_ByRef.Database.Tables
            For Each cryTable In cryTables
                ' The name check ignores case and path, and gconAll applies the logon to every
                ' table in the report.
                If UCase(jnFileNoPath(cryTable.Location)) = UCase(strTableName) Or strTableName = gconAll Then 'There can be multiple tables.
                    cryTableLogonInfo = cryTable.LogOnInfo
                    cryConnectionInfo = cryTableLogonInfo.ConnectionInfo
                    ' gconNoChange or gconMissing keeps the user ID already saved in the report.
                    If strUserID = gconNoChange Or strUserID = gconMissing Then
                    Else
                        cryConnectionInfo.UserID = strUserID
                    End If
                    If strPassword = gconNoChange Or strPassword = gconMissing Then
                    Else
                        cryConnectionInfo.Password = strPassword
                    End If
                    ' Server and database are kept only for gconNoChange, and Like treats that
                    ' constant as a pattern, not as plain text.
                    If strServer Like gconNoChange Then
                    Else
                        cryConnectionInfo.ServerName = strServer
                    End If
                    'Added for the option of using a different database.
                    If strDatabase Like gconNoChange Then
                    Else
                        cryConnectionInfo.DatabaseName = strDatabase
                    End If

                    ' The new values take effect only once the logon info is applied back to the
                    ' table.
                    cryTableLogonInfo.ConnectionInfo = cryConnectionInfo
                    cryTable.ApplyLogOnInfo(cryTableLogonInfo)

                    Dim strDatabasePath As String = ""
                    If gProductShortName = gconWorkWithCrystalSpecial Then
                        strDatabasePath = jnGetPDFFormsDBFolder(0)
                    Else
                        strDatabasePath = jnGetCrystalFormsDBFolder(strTableName, jnGetCrystalReportReportFileName(cryRpt_ByRef))
                    End If
                    ' gbBypassSetLocation leaves every table location as stored, but the logon
                    ' above is still applied.
                    If gbBypassSetLocation Then
                        jnShowMsg("gbBypassSetLocation is true" & gconCR)
                    ElseIf Trim(jnGetCryLocation(cryTable)) = "" Then
                        'Do nothing when nothing in location.
                    Else
                        If jnCryTableVersusPath(cryTable, strDatabasePath) Then
                            jnShowMsg("Table and Path Name already Match " & jnStr(cryTable.Location) & ", " & jnStr(strDatabasePath), False)
                        Else
                            'Set shared folder positions to all match.
                            If szCurrentTableSubString(jnGetCryLocation(cryTable), Replace("/", "\", gconOneSpace), 7) <> szCurrentTableSubString(strDatabasePath, "\", 7) Or gbForceCommandSetLocation Then
                                jnShowMsg("Setting Table Location!!", False)
                                ' The location is changed only after the logon has been applied to
                                ' this table.
                                cryTable.Location = jnMatchDirectories(cryTable.Location, strDatabasePath)
                            End If
                        End If
                    End If
                End If
            Next 'Next cryTable.
            ' This is reached only if every table was processed without an exception.
            jnLoginSQL = True
        Catch ex As Exception
            strjnLoginMessages = jnAppendItem(strjnLoginMessages, "Error On: jnLoginSQL Function:", ex.Message)
            jnShowMsg(jnAppendItem(strjnLoginMessages, "Error On: jnLoginSQL Function:", ex.Message), True)

        Finally
            If InStr(UCase(Application.ProductName), "REPORT_RUNNER") > 0 Then
                ' This makes up to four passes with two waits each, and a command-line run of the
                ' special product stops after the first two waits.
                For Z As Integer = 0 To 3
                    ' cryTable stays Nothing only when the report has no tables or the error came
                    ' before the loop.
                    If cryTable Is Nothing Then
                        jnShowMsg("Found nothing!!", False)
                        Exit For
                    End If
                    jnWaitTimer()
                    jnWaitTimer()
                    If (gbRunningCommandLine = True And gProductShortName = gconWorkWithCrystalSpecial) Then Exit For
                    jnAddtlOptionsCheck()
                    jnLoadingDecider()
                Next
                jnShowMsg("", False)
                If Not cryTable Is Nothing Then
                    ' After the loop, cryTable holds the last table in the report, so only that
                    ' table's connection is checked.
                    Dim bConnected As Boolean = gCrystal.IsDBConnected(cryTable)
                    If bConnected Then
                        jnShowMsg("Connected To Database : " & cryTable.Location, False)
                    Else
                        strjnLoginMessages = jnAppendItem(strjnLoginMessages, "Not Connected To Database : ", cryTable.Location)
                        jnShowMsg("Not Connected To Database : " & cryTable.Location, True)
                    End If
                    ' This returns True only when every table was processed without an exception
                    ' and the connection check found a connection.
                    jnLoginSQL = jnLoginSQL And bConnected
                End If
            End If
        End Try
    End Function
End Module
