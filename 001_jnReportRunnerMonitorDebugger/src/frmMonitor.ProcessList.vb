' Lists the running report runner processes in the monitor form's text box and counts them. Each
' matching process gets a line with its id and start time. A WMI lookup then adds the process
' owner and its command line, passed through jnProtectCommandLine. The count is kept in the form
' field _TotalReportRunnerProcessesRunning, which is reset on each call.
Imports System.Management
Imports jnWindowsControlsLibrary

Partial Public Class frmMonitor
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub ListProcessInformation()
        TextBoxReportRunnerInfo.Text =  ""

        ' The counter restarts from ReportRunnerExecutablesCount on every call, so repeated
        ' refreshes do not pile up counts.
        _TotalReportRunnerProcessesRunning = ReportRunnerExecutablesCount

        For Each clsProcess As Process In Process.GetProcesses
            ' Only the process name is upper-cased. Names containing the cache engine name are
            ' skipped even when they start with the report runner name.
            If (UCase(clsProcess.ProcessName).StartsWith(My.Resources.ReportRunnerFileNameOnly) AndAlso InStr(UCase(clsProcess.ProcessName), CommandLibrary.CacheEngineFileNameOnly)=0) Then
                _TotalReportRunnerProcessesRunning += ReportRunnerExecutablesCountIncrement
                ' If one process fails, for example because it exits mid-query, the error is
                ' reported and the loop continues with the next process.
                Try
                    TextBoxReportRunnerInfo.Text = TextBoxReportRunnerInfo.Text & vbCrLf & clsProcess.Id.ToString() & " " & clsProcess.StartTime.ToString() & ":" & clsProcess.StartTime.ToLongTimeString()

                    Dim wmiQueryString As String = String.Format("SELECT ProcessId,CommandLine FROM Win32_Process WHERE ProcessId = {0}", clsProcess.Id)
                    Dim searcher As New System.Management.ManagementObjectSearcher(wmiQueryString)
                    Dim results As ManagementObjectCollection = searcher.Get()

                    For Each queryObj As ManagementObject In results
                        Dim ValueArray As String() = New String(1) {String.Empty, String.Empty}
                        Dim ReturnValue As Integer = CInt(queryObj.InvokeMethod("GetOwner", ValueArray))
                        Dim CommandLine As String = ""
                        If ReturnValue = 0 Then
                            CommandLine = ValueArray(1) & "\" & ValueArray(0)
                        Else
                            CommandLine = "Value Not Found"
                        End If
                        TextBoxReportRunnerInfo.Text = TextBoxReportRunnerInfo.Text & " " & CommandLine & vbCrLf & jnProtectCommandLine(CStr(queryObj("CommandLine"))) & vbCrLf

                    Next

                Catch ex As Exception
                    Call ReportError(ex)
                End Try
            End If
        Next

    End Sub


End Class
