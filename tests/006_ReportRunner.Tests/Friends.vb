Imports System.IO
Imports System.Reflection

' What the test classes share: most of the program's modules and members are Friend, so they are reached by name
' (target is an object, or a Type for a module's or class's shared members); each test works in a new folder.
Friend Module Friends
    Friend Const AnyMember As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic

    Friend Function Member(ByVal target As Object, ByVal name As String) As Object
        Dim t As Type = If(TypeOf target Is Type, CType(target, Type), target.GetType())
        Dim obj As Object = If(TypeOf target Is Type, Nothing, target)
        Dim p As PropertyInfo = t.GetProperty(name, AnyMember)
        If p IsNot Nothing Then Return p.GetValue(obj)
        Return t.GetField(name, AnyMember).GetValue(obj)
    End Function

    Friend Sub SetMember(ByVal target As Object, ByVal name As String, ByVal value As Object)
        Dim t As Type = If(TypeOf target Is Type, CType(target, Type), target.GetType())
        Dim obj As Object = If(TypeOf target Is Type, Nothing, target)
        Dim p As PropertyInfo = t.GetProperty(name, AnyMember)
        If p IsNot Nothing Then p.SetValue(obj, value) Else t.GetField(name, AnyMember).SetValue(obj, value)
    End Sub

    ''' <summary>A new window of the program, by its class name.</summary>
    Friend Function NewWindow(ByVal name As String) As Windows.Forms.Form
        Return CType(Activator.CreateInstance(GetType(Report_Runner.jnClassTwilio).Assembly.GetType("Report_Runner." & name), True), Windows.Forms.Form)
    End Function

    ''' <summary>Sets a global of the program (a field of My.Application).</summary>
    Friend Sub SetGlobal(ByVal name As String, ByVal value As Object)
        Dim application As Object = GetType(Report_Runner.jnClassTwilio).Assembly.GetType("Report_Runner.My.MyProject").GetProperty("Application", AnyMember).GetValue(Nothing)
        application.GetType().GetField(name, AnyMember).SetValue(application, value)
    End Sub

    ''' <summary>A port of this machine that no one listens on now.</summary>
    Friend Function FreePort() As Integer
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, Net.IPEndPoint).Port
        listener.Stop()
        Return port
    End Function

    ''' <summary>Waits up to 10 seconds for a server to listen on the port.</summary>
    Friend Sub WaitForPort(ByVal port As Integer)
        For attempt As Integer = 1 To 100
            Try
                Using client As New Net.Sockets.TcpClient("127.0.0.1", port)
                    Return
                End Using
            Catch ex As Net.Sockets.SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
    End Sub

    Friend Function NewFolder(ByVal prefix As String) As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), prefix & "-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function
End Module
