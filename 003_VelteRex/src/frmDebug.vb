' The window that the start (My/MyApplication.vb) opens and logs through: 005's frmDebugSharepoint, under the names
' frmDebug (with arguments) and frmMain (without).
Public Class frmDebug
    Inherits ReportRunner_Sharepoint_Utility.frmDebugSharepoint

    ''' <summary>
    ''' Set to 1 by the command-line upload when a step fails; a clean run leaves it at 0.
    ''' </summary>
    Public bMinimized As Integer = 0

    ''' <summary>
    ''' A line of the command-line upload's log: added to the log file named on the command line (when there is one)
    ''' and to the window's log.
    ''' </summary>
    Public Sub add(ByVal strLogFile As String, ByVal strMessage As String)
        If strLogFile <> "" Then IO.File.AppendAllText(strLogFile, Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & strMessage & vbCrLf)
        jnLogAddLine(strMessage)
    End Sub
End Class

Public Class frmMain
    Inherits ReportRunner_Sharepoint_Utility.frmDebugSharepoint
End Class
