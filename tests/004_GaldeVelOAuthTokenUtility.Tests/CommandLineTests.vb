Imports System.Collections.ObjectModel
Imports System.Reflection
Imports System.Windows.Forms
Imports GaldeVel_OAuth_Token_Utility
Imports Microsoft.VisualBasic.ApplicationServices
Imports Xunit

' The start's command-line dispatch (My/MyApplication.vb), run as the application framework runs it.
Public Class CommandLineTests

    <Fact>
    Public Sub Start_WithArgumentsWhereNet48IsMissing_ShowsWhyAndExitsWith2()
        ' Mono has no .NET Framework 4.8 registry entry, which the readiness check asks for.
        Assert.False(kkClassFrameworkVersionChecker.IsNet48OrLaterInstalled())
        Dim appType As Type = GetType(kkClassTokens).Assembly.GetType("GaldeVel_OAuth_Token_Utility.My.MyApplication")
        Dim app As Object = Activator.CreateInstance(appType)
        Dim startup As MethodInfo = appType.GetMethod("MyApplication_Startup", BindingFlags.Instance Or BindingFlags.NonPublic)
        Dim shown As New List(Of String)
        ' Closes the message box that the check shows.
        Dim closer As New Timer With {.Interval = 300}
        AddHandler closer.Tick, Sub()
                                    For Each box As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                        shown.Add(box.Text)
                                        box.Close()
                                    Next
                                End Sub
        closer.Start()
        Try
            startup.Invoke(app, {app, New StartupEventArgs(New ReadOnlyCollection(Of String)({"mode=token"}))})
            Assert.Equal(2, Environment.ExitCode)
            Assert.NotEmpty(shown)
        Finally
            closer.Stop()
            Environment.ExitCode = 0
        End Try
    End Sub
End Class
