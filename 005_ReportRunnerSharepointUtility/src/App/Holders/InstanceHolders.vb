' Call proxies of the SharePoint utility (the InstanceHolder family): each hands its call on to the framework or to
' the project's own member that its callers (StringPool, RunnerSettings) expect.
Imports System.IO
Imports System.Text
Imports ReportRunner_Sharepoint_Utility

Namespace App.Holders

Friend NotInheritable Class InstanceHolder016
  Friend Shared Function Invoke() As Reflection.Assembly
    Return Reflection.Assembly.GetEntryAssembly()
  End Function
End Class

Friend NotInheritable Class InstanceHolder02
  Friend Shared Function Invoke() As Random
    Return New Random()
  End Function
End Class

Friend NotInheritable Class InstanceHolder064
  Friend Shared Function Invoke(ByVal text As String, ByVal find As String, ByVal replacement As String) As String
    Return Replace(text, find, replacement)
  End Function
End Class

Friend NotInheritable Class InstanceHolder067
  Friend Shared Function Invoke() As Encoding
    Return Encoding.UTF8
  End Function
End Class

Friend NotInheritable Class InstanceHolder102
  Friend Shared Function Invoke(ByVal first As String, ByVal second As String, ByVal third As String, ByVal fourth As String) As String
    Return String.Concat(first, second, third, fourth)
  End Function
End Class

Friend NotInheritable Class InstanceHolder144
  Friend Shared Function Invoke(ByVal fileName As String, ByVal arguments As String) As Process
    Return Process.Start(fileName, arguments)
  End Function
End Class

Friend NotInheritable Class InstanceHolder39
  Friend Shared Sub Execute(ByVal mutex As jnClassMutex, ByVal bClearINIOfLock As Boolean)
    mutex.jnReleaseLock(bClearINIOfLock)
  End Sub
End Class

' A dated line of the utility's log file; without a log file there is nowhere to write it.
Friend NotInheritable Class InstanceHolder99
  Friend Shared Sub Invoke(ByVal logFile As String, ByVal message As String)
    If String.IsNullOrEmpty(logFile) Then Return
    File.AppendAllText(logFile, Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & message & vbCrLf)
  End Sub
End Class

End Namespace
