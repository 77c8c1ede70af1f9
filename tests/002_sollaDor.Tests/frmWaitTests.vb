Imports System.IO
Imports Xunit

Public Class frmWaitTests

    Private Shared ReadOnly HelperExe As String = Path.Combine(Path.GetDirectoryName(GetType(frmWaitTests).Assembly.Location), "sollaDor.exe")

    <Fact>
    Public Sub WithoutTheSwitchItShowsItsHelperMessageAndCloses()
        ' The test runner's own command line has no rrutil_ switch: the window says what it is and closes.
        Dim caption As String = Nothing
        Dim closer As New Timer With {.Interval = 200}
        AddHandler closer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms
                                        If f.Text = "Report Runner Utilities" Then caption = f.Text : f.Close() : Exit For
                                    Next
                                End Sub
        closer.Start()
        Dim w As New sollaDor.frmWait()
        w.Show()
        closer.Stop()
        Assert.Equal("Report Runner Utilities", caption)
        Assert.True(w.IsDisposed)
    End Sub

    <Fact>
    Public Sub WithTheSwitchItPollsAndEndsByItself()
        Dim psi As New ProcessStartInfo("mono", """" & HelperExe & """ rrutil_find_parameter_window") With {.UseShellExecute = False}
        Using p As Process = Process.Start(psi)
            Dim t0 As Date = Now
            Assert.True(p.WaitForExit(40000), "the helper did not end by itself")
            ' it waits at least one polling tick (2 s) before it ends
            Assert.True((Now - t0).TotalSeconds >= 1.5)
            Assert.Equal(0, p.ExitCode)
        End Using
    End Sub

End Class
