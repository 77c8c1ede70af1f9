Imports System.IO
Imports System.Reflection
Imports jnReportRunnerMonitorDebugger

''' <summary>
''' Opens frmMonitor as the program does, on log folders made for the test where the window's own code looks for
''' them: beside the program's folder, named by the hidden path strings (tokens such as "s10815"). The programs the
''' window starts (explorer.exe, notepad++.exe, s11538 ...) are small scripts on PATH that write down how they were
''' started.
''' </summary>
Friend NotInheritable Class Monitor
    Implements IDisposable

    Friend Shared ReadOnly BinDirectory As String = Path.GetDirectoryName(GetType(frmMonitor).Assembly.Location)
    Friend Shared ReadOnly Root As String = Path.GetDirectoryName(BinDirectory & "s10795")
    Private Shared ReadOnly Base As String = Path.Combine(Root, "s10815", "s10832")
    Friend Shared ReadOnly BatchDirectory As String = Path.Combine(Base, "s10863") & "s10882"
    Friend Shared ReadOnly ViewerDirectory As String = Path.Combine(Base, "s10863") & "s10935"
    Friend Shared ReadOnly FakeBin As String = Path.Combine(Path.GetTempPath(), "p001-monitor-tests-bin")
    Friend Shared ReadOnly Started As String = Path.Combine(FakeBin, "started.txt")

    Friend ReadOnly Form As frmMonitor

    ''' <summary>Makes the log folders afresh (the batch one only when asked), then opens the window.</summary>
    Friend Sub New(Optional bMakeBatchDirectory As Boolean = True, Optional prepare As Action = Nothing)
        If Directory.Exists(Base) Then Directory.Delete(Base, True)
        Directory.CreateDirectory(Path.Combine(Base, "s10863") & "s10990")
        Directory.CreateDirectory(Path.Combine(Base, "s10863") & "s11059")
        Directory.CreateDirectory(ViewerDirectory)
        If bMakeBatchDirectory Then Directory.CreateDirectory(BatchDirectory)
        MakeFakePrograms()
        If prepare IsNot Nothing Then prepare()
        Form = New frmMonitor()
        Form.Show()
        Application.DoEvents()
    End Sub

    Friend Shared Function WriteLog(ByVal strFolder As String, ByVal strName As String, ByVal strText As String, Optional dtWritten As Date = Nothing) As String
        Directory.CreateDirectory(strFolder)
        Dim strFile As String = Path.Combine(strFolder, strName)
        File.WriteAllText(strFile, strText)
        If dtWritten <> Nothing Then File.SetLastWriteTime(strFile, dtWritten) : Directory.SetLastWriteTime(strFolder, dtWritten)
        Return strFile
    End Function

    Private Shared Sub MakeFakePrograms()
        Directory.CreateDirectory(FakeBin)
        For Each strName As String In {"explorer.exe", "notepad++.exe", "s11538", "s11876"}
            Dim strScript As String = Path.Combine(FakeBin, strName)
            File.WriteAllText(strScript, "#!/bin/sh" & vbLf & "echo ""$(basename ""$0"") $*"" >> '" & Started & "'" & vbLf)
            Process.Start("chmod", "+x """ & strScript & """").WaitForExit()
        Next
        If File.Exists(Started) Then File.Delete(Started)
        Dim strPath As String = Environment.GetEnvironmentVariable("PATH")
        If Not strPath.StartsWith(FakeBin) Then Environment.SetEnvironmentVariable("PATH", FakeBin & ":" & strPath)
    End Sub

    ''' <summary>The programs started so far, one line each: name and arguments.</summary>
    Friend Shared Function StartedPrograms(Optional iPrograms As Integer = 1) As String
        For i As Integer = 1 To 50
            If File.Exists(Started) AndAlso File.ReadAllLines(Started).Length >= iPrograms Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Return If(File.Exists(Started), File.ReadAllText(Started), "")
    End Function

    Friend Function Control(Of T)(ByVal strName As String) As T
        Return CType(GetType(frmMonitor).GetProperty(strName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.IgnoreCase).GetValue(Form), T)
    End Function

    Friend Function Field(Of T)(ByVal strName As String) As T
        Return CType(GetType(frmMonitor).GetField(strName, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Form), T)
    End Function

    ''' <summary>Runs one of the window's handlers, as its control's event does.</summary>
    Friend Sub Handle(ByVal strHandler As String)
        GetType(frmMonitor).GetMethod(strHandler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Form, New Object() {Form, EventArgs.Empty})
        Application.DoEvents()
    End Sub

    Friend Function Click(ByVal strButton As String) As Monitor
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Control(Of Control)(strButton), New Object() {EventArgs.Empty})
        Application.DoEvents()
        Return Me
    End Function

    Friend Function GridRows(ByVal strGrid As String) As List(Of String)
        Dim rows As New List(Of String)
        For Each row As DataGridViewRow In Control(Of DataGridView)(strGrid).Rows
            rows.Add(String.Join(" | ", row.Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value))))
        Next
        Return rows
    End Function

    ''' <summary>Closes the message boxes the window shows while the action runs; gives how many there were.</summary>
    Friend Shared Function AnsweringMessageBoxes(ByVal action As Action) As Integer
        Dim iBoxes As Integer = 0
        Dim closer As New Timer With {.Interval = 200}
        AddHandler closer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        If Not TypeOf f Is frmMonitor Then
                                            iBoxes += 1
                                            f.Close()
                                        End If
                                    Next
                                End Sub
        closer.Start()
        action()
        closer.Stop()
        Return iBoxes
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Close()
        Form.Dispose()
    End Sub

End Class
