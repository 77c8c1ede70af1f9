' The helpers that jnCrystal's per-driver logon routines (jnLoginAccessMDB, jnLoginExcelXLS, jnLoginADONetXML,
' jnLoginSQL, jnLoginOLEDB) call: their log, the words they compare the logon values with, and the table location
' helpers.
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine

Partial Module jnCrystal

    ' The levels and kinds of LogEvent lines.
    Private Const AUDIT_INFO As String = "INFO"
    Private Const AUDIT_WARNING As String = "WARNING"
    Private Const AUDIT_ERROR As String = "ERROR"
    Private Const MSG_ONLY As String = "MESSAGE"

    ' Logon values that keep what the report holds (no change, missing or the default), the table name that means
    ' every table, and the product that keeps its forms databases in its own folder.
    Private Const gconNoChange As String = "<NOCHANGE>"
    Private Const gconMissing As String = "<MISSING>"
    Private Const gconAll As String = "<ALL>"
    Private Const gconWorkWithCrystalSpecial As String = "PpcR"
    Private Const gconCR As String = vbCrLf
    Private Const gconOneSpace As String = " "
    Private Const strjnDefault As String = "<DEFAULT>"
    Private Const strAll As String = "<ALL>"
    Private Const cnTrue As Integer = -1
    Private Const cnFalse As Integer = 0
    Private Const DB_LOGIN_BLANK_MESSAGE As String = "<BLANK>"

    ' The debug switches and the warning a product's logon leaves for it.
    Private ReadOnly Property gbDebug As Boolean
        Get
            Return jnGlobals.gExtraDebugLogging
        End Get
    End Property
    Private ReadOnly Property gbData As Boolean
        Get
            Return jnGlobals.gExtraDebugLogging
        End Get
    End Property
    Private gJanusProductWarning As String = ""

    ' Whether the logon routines use a connection string of their own (off: they use the report's connections).
    Private ReadOnly gblnConnectionStringOveride As Boolean = False
    Private ConnObject As System.Data.OleDb.OleDbConnection = Nothing ' made only with a connection string of its own (Mono cannot make one at start)
    Private CRDS As DataSet = Nothing

    ''' <summary>The stored logon the file logons compare with: the viewer's logon ID and password.</summary>
    Private NotInheritable Class clsLogin2
        Friend Shared ReadOnly Property DB_LOGIN_USERID As String
            Get
                Return pCrystalID
            End Get
        End Property
        Friend Shared ReadOnly Property DB_LOGIN_PASSWORD As String
            Get
                Return pCrystalPassword
            End Get
        End Property
    End Class

    Private Sub jnWriteSQLLog(ByVal strMessage As String)
        jnDebugMessageAdd(strMessage)
    End Sub

    Private Sub jnAbortMessage(ByVal strMessage As String)
        jnDebugMessageAdd(strMessage)
    End Sub

    Private Sub jnShowMsg(ByVal strMessage As String, Optional ByVal bIsError As Boolean = False)
        jnDebugMessageAdd(strMessage)
    End Sub

    Private Sub jnOutputDebug(ByVal strMessage As String)
        jnDebugMessageAdd(strMessage)
    End Sub

    Private Sub jnPauseForDebug(ByVal strMessage As String)
        If jnIsDebugging() Then jnDebugMessageAdd(strMessage)
    End Sub

    Private Function jnIsDebugging() As Boolean
        Return jnGlobals.gExtraDebugLogging
    End Function

    Private Function jnAppendItem(ByVal strText As String, ByVal strTitle As String, ByVal strItem As String) As String
        Return strText & vbCrLf & strTitle & " " & strItem
    End Function

    ''' <summary>The message of a logon error.</summary>
    Private Function jnLoginError(ByVal ex As Exception) As String
        Return ex.Message
    End Function

    ''' <summary>strAll when no table's logon has failed in this logon (no OLE error recorded), else the table's name.</summary>
    Private Function jnLoginError(ByVal strTableName As String) As String
        If InStr(strjnLoginMessages, "OLE Error:") = 0 Then Return strAll
        Return strTableName
    End Function

    ''' <summary>Lets the report settle after a logon (a short wait with window messages running).</summary>
    Private Sub jnWaitTimer()
        jnFunctions.jnWait(0.1)
    End Sub

    Private Sub jnAddtlOptionsCheck()
        Application.DoEvents()
    End Sub

    Private Sub jnLoadingDecider()
        Application.DoEvents()
    End Sub

    Private Function jnFileNoPath(ByVal strLocation As String) As String
        Return Path.GetFileName(strLocation.Replace("\", "/"))
    End Function

    Private Function jnGetCryLocation(ByVal cryTable As Table) As String
        Return cryTable.Location
    End Function

    ''' <summary>True when the table's location already names the folder.</summary>
    Private Function jnCryTableVersusPath(ByVal cryTable As Table, ByVal strPath As String) As Boolean
        Return strPath <> "" AndAlso cryTable.Location.StartsWith(strPath, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>The first characters of a location, with the given separator written as "\".</summary>
    Private Function szCurrentTableSubString(ByVal strLocation As String, ByVal strSeparator As String, ByVal intLength As Integer) As String
        Return Left(strLocation.Replace(strSeparator, "\"), intLength)
    End Function

    ''' <summary>The table's location moved into the folder: the folder joined with the table's own name.</summary>
    Private Function jnMatchDirectories(ByVal strLocation As String, ByVal strPath As String) As String
        Return Path.Combine(strPath, jnFileNoPath(strLocation))
    End Function

    ''' <summary>The folder of the forms databases of the PDF forms product (the program's data folder).</summary>
    Private Function jnGetPDFFormsDBFolder(ByVal intIndex As Integer) As String
        Return jnGlobals.gAppDataFolder
    End Function

    ''' <summary>The folder of a report's forms database: the report's own folder.</summary>
    Private Function jnGetCrystalFormsDBFolder(ByVal strTableName As String, ByVal strReportFileName As String) As String
        Return Path.GetDirectoryName(strReportFileName)
    End Function

    Private Function jnGetCrystalReportReportFileName(ByVal cryRpt As ReportDocument) As String
        Return cryRpt.FileName
    End Function

    ''' <summary>Sets the table's location to its own name, so it reads the table the logon points at.</summary>
    Private Sub jnSetLocation(ByVal cryRpt As ReportDocument, ByVal cryTable As Table, ByVal cryTables As Tables, ByVal strTableName As String)
        cryTable.Location = cryTable.Location
    End Sub

    Private Sub jnApplyLocation(ByVal cryTable As Table, ByVal strLocation As String)
        cryTable.Location = strLocation
    End Sub

    ''' <summary>Whether the table has a connection to its database (the report engine's logon of it).</summary>
    Private NotInheritable Class gCrystal
        Friend Shared Function IsDBConnected(ByVal cryTable As Table) As Boolean
            Return cryTable.LogOnInfo IsNot Nothing AndAlso cryTable.LogOnInfo.ConnectionInfo IsNot Nothing
        End Function
    End Class

    ''' <summary>The report engine's settings that an OLE DB logon failure puts back.</summary>
    Private NotInheritable Class crReportRunnerEncrypt
        Friend Shared Sub jnSetCrystalSet()
            jnDebugMessageAdd("OLE DB logon failed: the report's own connection is kept.")
        End Sub
    End Class

End Module

Namespace jnConst
    ''' <summary>The line break of the logon messages.</summary>
    Friend Module jnConstants
        Friend Const cR As String = vbCrLf
    End Module
End Namespace
