' Reads and rewrites the login details a Crystal Reports document holds for one table, chosen by
' matching the table's Location against a given name. One function returns a single named
' connection property as text. The other points the table at an Access MDB path, optionally
' changes the user ID and password, and applies them to the report. Both stop at the first
' matching table and catch their own exceptions. Option Compare Text makes plain string
' comparisons here case-insensitive.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar
Imports System.Runtime.InteropServices
Imports CrystalDecisions.ReportAppServer
Imports CrystalDecisions
Imports System.IO
Imports CrystalDecisions.CrystalReports
Imports System.Threading

Partial Module jnCrystal
  ''' <summary>
  ''' strProperty may be any case. An unknown key or no matching table returns the empty string; an
  ''' exception while walking the tables returns "Failed".
  ''' </summary>
  Public Function jnDatabaseGetTableProperty(
                       ByVal cryDBRpt As CrystalDecisions.CrystalReports.Engine.ReportDocument,
                       ByVal strTableName As String,
                       ByVal strProperty As String) _
                    As String                                                      'Nov  4, 2020

    'Nov  4, 2020
    Dim strProp As String = ""
    Dim cryRptTabs As Tables
    Dim cryRptTab As Table
    Dim strPropertyValue As String

    cryRptTabs = cryDBRpt.Database.Tables
    Try
      For Each cryRptTab In cryRptTabs
        If UCase(cryRptTab.Location) = UCase(strTableName) Then
          ' A table with an empty user ID yields its server name, one with a user ID yields ".",
          ' and a read failure yields "err".
          If strProperty = UCase("Connection") Then
            Try
              strPropertyValue = cryRptTab.LogOnInfo.ConnectionInfo.UserID
              If strPropertyValue = "" Then
                Dim bData As Boolean
                bData = gbData
                strProp = cryRptTab.LogOnInfo.ConnectionInfo.ServerName
              Else
                Dim bDebug As Boolean
                bDebug = gbDebug
                strProp = "."
              End If
            Catch ex As Exception
              LogEvent(AUDIT_WARNING, MSG_ONLY, "Failed CType result: " & ex.Message)
              strProp = "err"
            End Try
          End If
          If strProperty = UCase("SERVER") Then
            strProp = cryRptTab.LogOnInfo.ConnectionInfo.ServerName
          End If
          If strProperty = UCase("DATABASE") Then
            strProp = cryRptTab.LogOnInfo.ConnectionInfo.DatabaseName
          End If
          If strProperty = UCase("USERID") Then
            strProp = cryRptTab.LogOnInfo.ConnectionInfo.UserID
          End If
          If strProperty = UCase("PASSWORD") Then
            ' The password is never read back; the caller always gets this fixed text.
            strProp = "Not getting the PASSWORD"
          End If
          If strProperty = UCase("TABLE") Then
            strProp = cryRptTab.LogOnInfo.TableName
          End If
          If strProperty = UCase("TYPE") Then
            strProp = cryRptTab.GetType.ToString
          End If

          ' Only the first matching table is examined.
          Exit For
        End If
      Next
      jnDatabaseGetTableProperty = strProp

    Catch ex As Exception
      LogEvent(AUDIT_WARNING, "Failed jnDatabaseGetTableProperty", ex.Message)
      jnDatabaseGetTableProperty = "Failed"
    End Try

  End Function


  ''' <summary>
  ''' Returns True only when a table matched and no exception occurred.
  ''' </summary>
  Public Function jnLoginAccessMDB(ByRef cryRpt_ByRef As ReportDocument, ByVal strTableName As String, ByVal strUserID As String, ByVal strPassword As String, ByVal strAccessMDBPath As String) As Boolean                                 'Nov 12, 2020

    Dim bDebug As Boolean = False
    Dim bReturnCode As Boolean = False
    Dim cryRPTTabs As Tables
    Dim cryRPTTab As Table = Nothing
    Dim cryTableLogonInfo As TableLogOnInfo = New TableLogOnInfo()
    Dim cryConnectionInfo As ConnectionInfo = New ConnectionInfo()

    Try
      Dim bTraceOn As Boolean = bDebug
      cryRPTTabs = cryRpt_ByRef.Database.Tables
      For Each cryRPTTab In cryRPTTabs
        If UCase(cryRPTTab.Location) = UCase(strTableName) Then

          cryTableLogonInfo = cryRPTTab.LogOnInfo

          cryConnectionInfo = cryTableLogonInfo.ConnectionInfo

          ' A blank path keeps the report's existing location; otherwise the path goes into both
          ' DatabaseName and ServerName.
          If strAccessMDBPath <> "" Then
            'Then if the access MDB path is not blank
            'Let the existing report point to the given MDB path
            cryConnectionInfo.DatabaseName = strAccessMDBPath
            cryConnectionInfo.ServerName = strAccessMDBPath
          End If
          ' For user ID and password alike, blank keeps the current value, "DEFAULT" in any case
          ' clears it to Nothing, and anything else replaces it.
          Select Case UCase(strUserID)
            Case ""
              'Do nothing!
            Case "DEFAULT"
              cryConnectionInfo.UserID = Nothing
            Case Else
              cryConnectionInfo.UserID = strUserID
          End Select
          Select Case UCase(strPassword)
            Case ""
              'Do nothing!
            Case "DEFAULT"
              cryConnectionInfo.Password = Nothing
            Case Else
              cryConnectionInfo.Password = strPassword
          End Select

          cryTableLogonInfo.ConnectionInfo = cryConnectionInfo
          ' The edits reach the report only once applied to the table.
          cryRPTTab.ApplyLogOnInfo(cryTableLogonInfo)
          bReturnCode = True

          Exit For
        End If
      Next
      ' Runs only for four-character product short names. The counter starts at 90 and gains 500
      ' per half-second sleep, so it passes 120000 after 240 sleeps, about two minutes; only a
      ' command-line PpcR run then returns False with a RunDate warning.
      If Len(gProductShortName) = 4 Then                                                                           'Oct 11, 2021
        Dim iTimeOut As Integer = 90
        Do While cryTableLogonInfo Is Nothing
          LogEvent(AUDIT_INFO, MSG_ONLY, "Access Database Not Ready ...Sleep")
          Thread.Sleep(500)
          iTimeOut = iTimeOut + 500
          If iTimeOut > 2 * 60 * 1000 And gbRunningCommandLine = True And gProductShortName = "PpcR" Then
            ' We have a problem with no RunDate having been entered, let the Product do the warning!
            jnLoginAccessMDB = False                                                                        'Nov 12, 2020
            gJanusProductWarning = "You need to enter a RunDate"
            Exit Function
          End If
        Loop
      End If
      ' When no table matched, no login details were applied and the result is False.
      If Not bReturnCode Then
        LogEvent(AUDIT_WARNING, MSG_ONLY, strTableName & " - No matching table, Login details not applied to Access MDB.")
        jnLoginAccessMDB = False
        Exit Function
      End If
      LogEvent(AUDIT_INFO, MSG_ONLY, cryTableLogonInfo.TableName & " - Successfully applied Login details to Access MDB.")
      jnLoginAccessMDB = True

    Catch ex As Exception
      ' The message is appended on a new line to the shared login messages.
      strjnLoginMessages = strjnLoginMessages & vbCrLf & "Exception:" & ex.Message
      LogEvent(AUDIT_ERROR, " jnLoginAccessMDB - Exception", ex.Message)
      jnLoginAccessMDB = False

    Finally
      ' Interactive runs log five entries, numbered 0 to 4, whatever the outcome.
      If gbRunningCommandLine = False Then
        For iNDX As Integer = 0 To 4
          LogEvent(AUDIT_INFO, MSG_ONLY, "Sleep(250) - " & iNDX)
        Next
      End If
    End Try

  End Function

End Module
