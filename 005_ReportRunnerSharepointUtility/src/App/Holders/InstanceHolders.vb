' Call proxies of the SharePoint utility (the InstanceHolder family): each hands its call on to the framework or to
' the project's own member that its callers (StringPool, RunnerSettings) expect.
Imports System.IO
Imports System.Text
Imports ReportRunner_Sharepoint_Utility

Namespace App.Holders

Friend NotInheritable Class InstanceHolder067
  Friend Shared Function Invoke() As Encoding
    Return Encoding.UTF8
  End Function
End Class

' A dated line of the utility's log file; without a log file there is nowhere to write it.
Friend NotInheritable Class LogLineWriter
  Friend Shared Sub Invoke(ByVal logFile As String, ByVal message As String)
    If String.IsNullOrEmpty(logFile) Then Return
    File.AppendAllText(logFile, Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & message & vbCrLf)
  End Sub
End Class

End Namespace
