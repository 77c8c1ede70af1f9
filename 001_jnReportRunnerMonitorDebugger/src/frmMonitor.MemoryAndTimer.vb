' Samples system memory through the Win32 memory status call and keeps the totals and percentages
' in form fields for the rest of the form to read. A timer tick refreshes those figures,
' optionally reports this process's memory to a trace target and a progress bar, updates the
' viewer and status reporting, then hides any visible please-wait form. Helpers list and order a
' directory's files by creation time.
Imports System.IO
Imports System.Management
Imports System.Runtime.InteropServices
Imports System.Threading
Imports jnWindowsControlsLibrary
Imports jnReportRunnerMonitorDebugger.jnEventDefinitions
Partial Public Class frmMonitor
    Inherits DevComponents.DotNetBar.Office2007Form


    Private Sub GetMemoryInfo()
        ' The structure's length must be set before the call, since the native function reads it
        ' to know the buffer size.
        _Native.memoryInfo.dwLength = Marshal.SizeOf(_Native.memoryInfo)
        _Native.GlobalMemoryStatusEx(_Native.memoryInfo)

        _TotalPhysicalMemory = _Native.memoryInfo.ullTotalPhys
        GroupBoxMeterUsedPhysicalMemory.Text = "Total Physical: " & Math.Round(_TotalPhysicalMemory / 1024).ToString() & " kb"
        _AvailablePhysicalMemory = _Native.memoryInfo.ullAvailPhys
        _TotalPageFileSize = _Native.memoryInfo.ullTotalPageFile
        _AvailablePageFileSize = _Native.memoryInfo.ullAvailPageFile

        ' For example, 2,000,000 available of 8,000,000 total gives 25 percent free and 75 percent
        ' used.
        _PercentFreePhysicalMemory = CInt(_AvailablePhysicalMemory / _TotalPhysicalMemory * 100)
        _PercentUsedPage = CInt((_TotalPageFileSize - _AvailablePageFileSize) / _TotalPageFileSize * 100)
        _PercentPhysicalMemoryUsed = CInt(CDec(100 - _PercentFreePhysicalMemory))


        Me._LastPcent = _PercentFreePhysicalMemory
    End Sub


    Private Function jnLoadAndSortDirectoryFiles(ByVal strDirectory As String, ByVal bNewestToOldest As Boolean) As Array
        Dim FileNames() As String = Directory.GetFiles(strDirectory)
        ' Starts with one empty entry, so a directory with no files returns a single empty string
        ' rather than an empty array.
        Dim aFiles(0) As String
        aFiles(0) = ""
        Dim aFilesCreationDate(0) As Date
        aFilesCreationDate(0) = Now
        Dim n As Integer = 0
        For Each F As String In FileNames
            Dim aFileInfo As FileInfo = My.Computer.FileSystem.GetFileInfo(F)
            ReDim Preserve aFiles(n)
            ReDim Preserve aFilesCreationDate(n)
            aFiles(n) = F
            aFilesCreationDate(n) = aFileInfo.CreationTime
            n += 1
        Next
        ' Sorts the dates as keys and moves the names in step, giving oldest first.
        Array.Sort(aFilesCreationDate, aFiles)
        If bNewestToOldest Then
            Array.Reverse(aFiles)
        End If
        Return aFiles
    End Function

    Private Function jnIsDirectoryEmpty(ByVal strDirectory As String) As Boolean
        ' Only files count, so a folder holding just subfolders is reported empty.
        Dim FileNames() As String = Directory.GetFiles(strDirectory)
        Return (FileNames.Length = 0)
    End Function

    Private Sub TimerUpdate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerUpdate.Tick
        Try
            Call GetMemoryInfo()
            Dim xProcessFreeMemory As Integer = 0
            If Me.Slider1TimerValue.Value >= 2 Then
                xProcessFreeMemory = ProcessPhysicalMemoryUsed(Me, 0)
                jnForms.SendStringFromProcessToProcess(Me, "jnTrace", "Monitor=" & CStr(xProcessFreeMemory) & "%", jnApplicationSendMessages.jnInform)
                ' Reduces to 100 minus the free percent, so 30 percent free shows 70.
                ProgressBarViewer.Value = CInt((CDec(100) - xProcessFreeMemory) / CDec(100) * CDec(100))
            End If
            Call UpdateViewer()
            Call ProcessStatusReporting(Me)
            Call jnLoadAndSortDirectoryFiles(FolderBrowserSessionLogs0.DirectoryPath, True)
            If Not ((jnPleaseWaitForm Is Nothing) OrElse (jnPleaseWaitForm.IsDisposed)) AndAlso (jnPleaseWait.PleaseWaitVisible) Then
                jnPleaseWaitForm.Hide()
                jnPleaseWait.PleaseWaitVisible = False
                jnPleaseWaitForm = Nothing
            End If
        Catch ex As Exception
            Call jnTraceError(ex, jnResLoadString(9669) & Me.Text)
            ' The please-wait form is also hidden on error, so a failed tick does not leave it
            ' showing.
            If Not ((jnPleaseWaitForm Is Nothing) OrElse (jnPleaseWaitForm.IsDisposed)) AndAlso (jnPleaseWait.PleaseWaitVisible) Then
                jnPleaseWaitForm.Hide()
                jnPleaseWait.PleaseWaitVisible = False
                jnPleaseWaitForm = Nothing
            End If
        End Try
    End Sub

End Class
